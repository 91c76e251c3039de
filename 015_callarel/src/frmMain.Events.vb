Option Compare Text

Imports Calritro.View.Common
Imports Guifreaks.NavigationBar

''' <summary>
''' The main window's navigation buttons that no piece handles, each joined to the screen its name
''' calls for, the way the pieces open theirs (not twice, counted in the recent list, owned by the
''' main window); and the members the pieces call that none holds (screen checks, idle lock, memory
''' warning, banking prompt, the search of the navigation buttons).
''' </summary>
Partial Public Class frmMain

#Region "Screens already open"
    ''' <summary>
    ''' True when a form of that name is open; it is brought forward (restored when minimised).
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each oForm As Form In Application.OpenForms
            ' A screen that closes itself in its Load stays in Mono's OpenForms, disposed: it is no open screen.
            If oForm IsNot Me AndAlso oForm.Name = FormName AndAlso Not oForm.IsDisposed Then
                If oForm.WindowState = FormWindowState.Minimized Then oForm.WindowState = FormWindowState.Normal
                oForm.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when a form of that name and title is open (one form opened under several titles);
    ''' it is brought forward.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String, ByVal FormText As String) As Boolean
        For Each oForm As Form In Application.OpenForms
            If oForm IsNot Me AndAlso oForm.Name = FormName AndAlso oForm.Text = FormText AndAlso Not oForm.IsDisposed Then
                If oForm.WindowState = FormWindowState.Minimized Then oForm.WindowState = FormWindowState.Normal
                oForm.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when a form of that name is open (the sale screens may be open only one at a time).
    ''' </summary>
    Private Function IsOpened(ByVal FormName As String) As Boolean
        Return FormLoaded(FormName)
    End Function

    ''' <summary>
    ''' In the tabbed main window: True when a tab holds a form of that name; that tab is selected.
    ''' </summary>
    Private Function FormLoadedInTabbed(ByVal FormName As String) As Boolean
        If frmMainTabbed.tcMain Is Nothing OrElse Not frmMainTabbed.tcMain.TabPages.ContainsKey(FormName) Then Return False
        frmMainTabbed.tcMain.SelectedIndex = frmMainTabbed.tcMain.TabPages.IndexOfKey(FormName)
        Return True
    End Function

    ''' <summary>
    ''' True when any sale screen is open (one may be open at a time), or the sale data is being
    ''' refreshed (then with a message).
    ''' </summary>
    Private Function SaleScreenBusy() As Boolean
        If cSession.bRefreshDataAfterSaleInProgress Then
            mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gcAPPLICATON_NAME)
            Return True
        End If
        Return IsOpened("frmSale") Or IsOpened("frmRetailNew") Or IsOpened("frmInheritedUpgradeEligibility") Or IsOpened("frmNetworkSelection") _
            Or IsOpened("frmSaleTariffHandsetMatrix") Or IsOpened("frmSaleDistribution") Or IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") _
            Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulFillmentDealsandMatrix") Or IsOpened("frmSaleInternet")
    End Function

    ''' <summary>
    ''' Shows the screen the button opens, owned by the main window, unless one of its kind is open.
    ''' </summary>
    Private Sub OpenScreen(ByVal sender As Object, ByVal sFormName As String, ByVal oCreate As Func(Of Form))
        Try
            Me.Cursor = Cursors.WaitCursor
            If FormLoaded(sFormName) Then Exit Sub
            UpdateAppConfig(sender)
            Dim frm As Form = oCreate()
            Dim frmOwned As Calritro.View.Common.frmBase = TryCast(frm, Calritro.View.Common.frmBase)
            If frmOwned IsNot Nothing Then frmOwned.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A sale screen: one at a time, and not while the sale data is being refreshed.
    ''' </summary>
    Private Sub OpenSaleScreen(ByVal sender As Object, ByVal sFormName As String, ByVal oCreate As Func(Of Form))
        If SaleScreenBusy() Then Exit Sub
        OpenScreen(sender, sFormName, oCreate)
    End Sub
#End Region

#Region "Sales"
    Private Sub btnShiftSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShiftSearch.Click
        OpenScreen(sender, "frmShiftReprint", Function() New frmShiftReprint())
    End Sub

    ''' <summary>
    ''' Petty cash paid into the open shift's till.
    ''' </summary>
    Private Sub btnPettyCashAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPettyCashAdd.Click
        If FormLoaded("frmPettyCashAdd") Then Exit Sub
        Dim decAmount As Decimal = 0
        Dim iShiftID As Integer = cSession.ShiftID
        frmPettyCashAdd.ShowPettyCash(If(iShiftID > 0, iShiftID, -1), decAmount, 0, 0)
    End Sub

    Private Sub btnCustomerKitFundAdjustment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomerKitFundAdjustment.Click
        OpenScreen(sender, "frmCustomerKitFundAdjustment", Function() New frmCustomerKitFundAdjustment())
    End Sub

    Private Sub cbtnRepairOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbtnRepairOrder.Click
        OpenScreen(sender, "frmRepairOrder", Function() New frmRepairOrder())
    End Sub
#End Region

#Region "Sales and purchasing, whose screens came in later"
    Private Sub btnSupplierCreditNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplierCreditNote.Click
        OpenScreen(sender, "frmSupplierCreditNote", Function() New frmSupplierCreditNote())
    End Sub

    Private Sub btnDistribution_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDistribution.Click
        OpenSaleScreen(sender, "frmSaleDistribution", Function() New frmSaleDistribution())
    End Sub
#End Region

#Region "Accounts"
    Private Sub btnAccStatement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccStatement.Click
        OpenScreen(sender, "frmAccStatement", Function() New frmAccStatement())
    End Sub

    Private Sub btnBanking_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBanking.Click
        OpenScreen(sender, "frmBanking", Function() New frmBanking())
    End Sub

    Private Sub btnCashBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCashBack.Click
        OpenScreen(sender, "frmCashBackVoucherSearch", Function() New frmCashBackVoucherSearch())
    End Sub

    Private Sub btnCashBackClaimbySaleOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCashBackClaimbySaleOrder.Click
        OpenScreen(sender, "frmCashBackClaimbySaleOrderVoucherSearch", Function() New frmCashBackClaimbySaleOrderVoucherSearch())
    End Sub

    Private Sub btnCommissionDescrepencyReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommissionDescrepencyReport.Click
        OpenScreen(sender, "frmCommisionDescrepencyReport", Function() New frmCommisionDescrepencyReport())
    End Sub

    Private Sub btnSalePipeline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalePipeline.Click
        OpenScreen(sender, "frmSalePipeline", Function() New frmSalePipeline())
    End Sub

#End Region

#Region "Setup and web"
    Private Sub btnApplicationPriceBookCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplicationPriceBookCategory.Click
        OpenScreen(sender, "frmApplicationPriceBookCategory", Function() New Calritro.View.Commission.frmApplicationPriceBookCategory())
    End Sub

    Private Sub btnDealerSellingPriceBookCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealerSellingPriceBookCategory.Click
        OpenScreen(sender, "frmDealerSellingPriceBookCategory", Function() New Calritro.View.Commission.frmDealerSellingPriceBookCategory())
    End Sub

    Private Sub btnSellingPriceBookSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSellingPriceBookSetup.Click
        OpenScreen(sender, "frmSellingPriceBookSetup", Function() New Calritro.View.Commission.frmSellingPriceBookSetup())
    End Sub

    Private Sub btnExportFileConfiguration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportFileConfiguration.Click
        OpenScreen(sender, "frmExportFileConfiguration", Function() New Calritro.View.Utility.frmExportFileConfiguration())
    End Sub

    Private Sub btnProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProfile.Click
        OpenScreen(sender, "frmUserProfile", Function() New Calritro.View.Utility.frmUserProfile())
    End Sub

    Private Sub btnQuicklinkSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuicklinkSetup.Click
        OpenScreen(sender, "frmQuickLinkSetup", Function() New Calritro.View.Utility.frmQuickLinkSetup())
    End Sub

    ''' <summary>
    ''' The web applications, signed in as the employee (mCommon.11's Home/Autologin).
    ''' </summary>
    Private Sub btnWebApps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebApps.Click
        Try
            mCommon.OpenB2BCustomerFromWebApplication(0, Me)
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Tasks, search, idle lock, memory, banking"

    ''' <summary>
    ''' True when the signed-in site has an active location for sale and an active default
    ''' location.
    ''' </summary>
    Private Function IsDefaultLocationExist() As Boolean
        Try
            Dim oResult As DataSet = Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)
            If oResult Is Nothing OrElse oResult.Tables("tblLocation") Is Nothing Then Return False
            Return oResult.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1").Length > 0 AndAlso oResult.Tables("tblLocation").Select("IsActive=1 and isdefault=1").Length > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the employee's functions hold this one.
    ''' </summary>
    Private Function UserRights(ByVal FunctionID As Integer) As Boolean
        Return EmployeeAccessPermited(FunctionID, True)
    End Function

    ''' <summary>
    ''' Shifts of the site wait to be banked: the employee who may bank is asked to do it now
    ''' (frmBanking); tmrBanking asks again while any wait.
    ''' </summary>
    Private Sub PromptForBanking()
        Try
            If Not EmployeeAccessPermited(btnBanking.SecurityFunctionID, False) Then Exit Sub
            Dim dsShifts As DataSet = oWS.ShiftToBeBanked(cSession.LogedInSiteID, False, cSession.DealerCode)
            If dsShifts Is Nothing OrElse dsShifts.Tables.Count = 0 OrElse dsShifts.Tables(0).Rows.Count = 0 Then
                tmrBanking.Stop()
                Exit Sub
            End If
            If Not tmrBanking.Enabled Then tmrBanking.Start()
            If FormLoaded("frmBanking") Then Exit Sub
            If mCommon.MsgBox("There are shifts waiting to be banked. Do you want to do the banking now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, gcAPPLICATON_NAME) = Windows.Forms.DialogResult.Yes Then
                btnBanking_Click(btnBanking, EventArgs.Empty)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a report of the data (the alerts' lists, e.g. the renewals still to allocate) in a new
    ''' report viewer.
    ''' </summary>
    Private Sub PrintInvoice(ByVal dsReport As DataSet, ByRef oReportViewForm As frmReportViewer)
        Dim oReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        oReport.SetDataSource(dsReport)
        oReportViewForm = New frmReportViewer
        oReportViewForm.crvReport.ReportSource = oReport
        oReportViewForm.Show()
    End Sub
#End Region

End Class
