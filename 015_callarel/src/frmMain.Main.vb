Option Compare Text

Imports Calritro.View.Common
Imports Guifreaks.NavigationBar

''' <summary>
''' Members of the main window that its pieces call and none of them holds: the channel and
''' security-function numbers it checks, the recent-use entry, the progress of its background
''' loads, the key-indicator and dashboard helpers.
''' </summary>
Partial Public Class frmMain

    Private Delegate Sub SetVisibleDeleagte(ByVal control As System.Windows.Forms.Control, ByVal visible As Boolean)

    ''' <summary>
    ''' The sale channels (SaleOrderChannel's numbers) by the short names the main window uses; SF,
    ''' the call-centre channel, is also the application number of this client (2).
    ''' </summary>
    Private Enum Channels
        CC = SaleOrderChannel.All
        RT = SaleOrderChannel.Retail
        SF = SaleOrderChannel.CallCentre
        DS = SaleOrderChannel.B2B
        FM = SaleOrderChannel.Distribution
        FU = SaleOrderChannel.FulFillment
        [IN] = SaleOrderChannel.Internet
        CM = SaleOrderChannel.ExternalCallCentre
    End Enum

    ''' <summary>
    ''' User rights (function IDs) that the main window checks by name. The first commit holds no
    ''' table of these IDs; they are numbered here apart from the IDs the screens use as plain numbers
    ''' (as UserRightItems does).
    ''' </summary>
    Private Enum SecurityFunctions
        ManagementGroup = 1111
        FSP = 1112
        RetailFSP = 1113
        DealsOnline = 1114
    End Enum

    ''' <summary>
    ''' A setting of the application's configuration with its count of uses (the recent list):
    ''' sorted by iValue.
    ''' </summary>
    Private Class RecentValue
        Implements IComparable
        Public sName As String
        Public iValue As Integer
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return iValue.CompareTo(DirectCast(obj, RecentValue).iValue)
        End Function
    End Class

    ''' <summary>
    ''' The background loads started together: the progress bar shows until each has registered.
    ''' </summary>
    Private Sub InitialiseProgress(ByVal iJobCount As Integer)
        intJobCount = iJobCount
        intJobsCompleted = 0
        SetVisible(ProgressBar1, True)
    End Sub

    Private Sub RegisterProgress()
        intJobsCompleted += 1
        If intJobsCompleted >= intJobCount Then
            SetVisible(ProgressBar1, False)
            ' The loads that sign-in started are done (tmrThreadStatus waits for this).
            bCallingMethodsAtLogin = False
        End If
    End Sub

    ''' <summary>
    ''' The tabbed shell shows the progress bar of the main window it holds.
    ''' </summary>
    Private Sub ProgressBar1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressBar1.VisibleChanged
        Dim oTabbed As frmMainTabbed = TryCast(oMain, frmMainTabbed)
        If oTabbed IsNot Nothing Then oTabbed.ProgressVisible = ProgressBar1.Visible
    End Sub

    ''' <summary>
    ''' The web applications' button shows only to an employee who may use them.
    ''' </summary>
    Private Sub EnableWebApps(ByVal bEnable As Boolean)
        btnWebApps.Enabled = bEnable
        btnWebApps.Visible = bEnable
    End Sub

    Private Sub HideKeyIndicatorElements()
        SetVisible(pnlKeyIndicatorsLevel1, False)
        SetVisible(pnlKeyIndicatorsLevel2, False)
        SetVisible(pnlKeyIndicatorsLevel3, False)
        SetVisible(pnlKeyIndicatorsLevel4, False)
        SetVisible(btnKeyIndicatorsRefresh, False)
    End Sub

    ''' <summary>
    ''' Loads the dashboard of the signed-in employee and fills the tab pages that the employee's
    ''' role shows (site level for company management, employee level for site or account
    ''' management).
    ''' </summary>
    Private Sub BuildDashBoard()
        Try
            mdsDashBoard = oWS.DashBoardList(Date.Now, cSession.LogedInEmployeeID, cSession.DealerCode)
            If mdsDashBoard Is Nothing Then Exit Sub
            ShowHideDashBoardTabpages()
            If tbDashBoard.TabPages.Contains(tpSite) AndAlso mdsDashBoard.Tables.Contains("tblDashBoardSiteDetail") Then BuildDashBoardSiteLevel(mdsDashBoard)
            If tbDashBoard.TabPages.Contains(tpEmployee) AndAlso mdsDashBoard.Tables.Contains("tblDashBoardEmployeeDetail") Then BuildDashBoardEmployeeLevel(mdsDashBoard)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateSiteGridColumnStyle(ByVal dsDashBoardSite As DataSet, ByVal ds As DataSet)
        FillDashBoardGrid(dgvSite, dsDashBoardSite.Tables(0), "Site")
        DrawSiteStatusIcon(ds)
    End Sub

    Private Sub CreateEmployeeGridColumnStyle(ByVal dsDashBoardEmployee As DataSet)
        FillDashBoardGrid(dgvEmployee, dsDashBoardEmployee.Tables(0), "Employee")
        DrawEmployeeStatusIcon()
    End Sub

    ''' <summary>
    ''' The dashboard grids: a status icon, then the table's columns (ID hidden); the four
    ''' connection columns of the day and of the month stand under the headers the Paint handlers
    ''' draw (connectionsBy).
    ''' </summary>
    Private Sub FillDashBoardGrid(ByVal dgv As DataGridView, ByVal dt As DataTable, ByVal sNameHeader As String)
        With dgv
            .DataSource = Nothing
            .Columns.Clear()
            .AutoGenerateColumns = False
            .Columns.Add(New DataGridViewImageColumn With {.Name = "Status", .HeaderText = "", .Width = 24, .ImageLayout = DataGridViewImageCellLayout.Zoom})
            .Columns("Status").DefaultCellStyle.NullValue = Nothing
            For Each dc As DataColumn In dt.Columns
                Dim sHeader As String = dc.ColumnName
                Select Case dc.ColumnName
                    Case "Name" : sHeader = sNameHeader
                    Case "InTime" : sHeader = "In"
                    Case "OutTime" : sHeader = "Out"
                    Case "TodayGP" : sHeader = "GP Today"
                    Case "MonthGP" : sHeader = "GP Month"
                    Case "TodayConnection", "MonthConnection" : sHeader = "Total"
                    Case "TodayNewConnections", "MonthNewConnections" : sHeader = "New"
                    Case "TodayUpgradeConnections", "MonthUpgradeConnections" : sHeader = "Upgrade"
                    Case "TodayMigrateConnections", "MonthMigrateConnections" : sHeader = "Migrate"
                    Case "TodayPrepayConnections", "MonthPrepayConnections" : sHeader = "Prepay"
                    Case "ReturnPecentage" : sHeader = "Returns"
                End Select
                Dim oColumn As New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .DataPropertyName = dc.ColumnName, .HeaderText = TranslateText(sHeader, ""), .Width = 60, .ReadOnly = True}
                If dc.ColumnName = "ID" Then oColumn.Visible = False
                If dc.ColumnName = "Name" Then oColumn.Width = 120
                .Columns.Add(oColumn)
            Next
            .ColumnHeadersHeight = 40
            .DataSource = dt
        End With
    End Sub

    ''' <summary>
    ''' Marks each employee of the dashboard as clocked in (an in time and no out time) or not.
    ''' </summary>
    Private Sub DrawEmployeeStatusIcon()
        For Each dgvr As DataGridViewRow In dgvEmployee.Rows
            dgvr.Cells("Status").Value = ClockStatusImage(dgvr.Cells("InTime").Value, dgvr.Cells("OutTime").Value)
        Next
    End Sub

    ''' <summary>
    ''' Marks each site of the dashboard as open (an in time and no out time) or not.
    ''' </summary>
    Private Sub DrawSiteStatusIcon(ByVal ds As DataSet)
        If dgvSite.Columns("Status") Is Nothing Then Exit Sub
        For Each dgvr As DataGridViewRow In dgvSite.Rows
            dgvr.Cells("Status").Value = ClockStatusImage(dgvr.Cells("InTime").Value, dgvr.Cells("OutTime").Value)
        Next
    End Sub

    Private Function ClockStatusImage(ByVal oInTime As Object, ByVal oOutTime As Object) As Image
        If oInTime Is Nothing OrElse IsDBNull(oInTime) OrElse CStr(oInTime) = "" Then Return Nothing
        If oOutTime Is Nothing OrElse IsDBNull(oOutTime) OrElse CStr(oOutTime) = "" Then Return WinResourceFile.clock_in
        Return WinResourceFile.clock_out
    End Function
    ''' <summary>
    ''' After sign-in (and again after a sign-out and sign-in): the welcome line, the loads of the
    ''' signed-in employee's data in the background (rights, then the navigation's security; key
    ''' indicators; sale data; dashboard; messages, tasks and alerts; business services; idle time), the timers,
    ''' and the employee's default screen (cSession.UserDefaultScreen, a button's name).
    ''' </summary>
    Public Sub LoadMain()
        Try
            lblWelcome.Text = TranslateText("Welcome", "") & " " & cSession.UserFullName
            lblUserName.Text = cSession.LogedInSiteName & " - " & cSession.LogedInWorkstationReference
            HideKeyIndicatorElements()
            bCallingMethodsAtLogin = True
            ' The sale data (cSession.dsCache, which the till reads) loads with them, as RefreshSalesData loads it.
            cSession.bRefreshDataAfterSaleInProgress = True
            InitialiseProgress(3)
            BackgroundWorker2.RunWorkerAsync()
            BackgroundWorker1.RunWorkerAsync()
            BackgroundWorker3.RunWorkerAsync()
            BackgroundWorker4.RunWorkerAsync()
            bgwMessageNew.RunWorkerAsync()
            bgwAlerts.RunWorkerAsync()
            bgwSetBusinessServiceURLs.RunWorkerAsync()
            bgwCheckIdleTime.RunWorkerAsync()
            tmrThreadStatus.Start()
            tmrMemoryTimer.Start()
            tmrAutoRefreshKeyIndictor.Start()
            If Not String.IsNullOrEmpty(cSession.UserDefaultScreen) AndAlso cSession.UserDefaultScreen <> Me.Name Then
                For Each oControl As Control In alAllControls
                    If oControl.Name = cSession.UserDefaultScreen AndAlso TypeOf oControl Is Button Then
                        BeginInvoke(New MethodInvoker(AddressOf CType(oControl, Button).PerformClick))
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
