' Sets up the main window's left navigation bar from the logged-in employee's security rights, the
' site's inactive sales channels and system settings, and holds the DoWork handlers of the form's
' background workers. ApplySecurity first makes every band and group visible. It then walks the
' bar calling CheckSecurityRights on each CustomButton, and hides bands and groups left with no
' visible button. Next it applies the channel, virtual-site and bin rules, and finally expands the
' first visible group in each composition. The workers fill cSession lists and flags from a web
' service or session data. The InitialiseProgress count must match the RegisterProgress calls in
' their Finally blocks.
Option Compare Text

Imports Guifreaks.NavigationBar
Imports System.Data.SqlClient
Imports System.Management
Imports System.ComponentModel
Imports calritro.cardtransaction
Imports System.Security.Cryptography
Imports System.Configuration
Imports System.Web.HttpUtility
Imports Calritro.View.Common

Partial Class frmMain
    Inherits frmBase


    ''' <summary>
    ''' Suspends layout so that switching to the Search band and focusing its box happen in one
    ''' layout pass.
    ''' </summary>
    Private Sub SetDefaultTab()
        Me.NaviBarButtonLeft.SuspendLayout()
        Me.NaviBarButtonLeft.ActiveBand = Me.NaviBandSearch
        Me.txtSearchControls.Focus()
        Me.NaviBarButtonLeft.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Builds one RecentValue per appSettings key of the executable's config. An empty appSettings
    ''' section gives an empty list. ArrayList.Sort orders the items by RecentValue's own
    ''' comparison, and Reverse then flips that order.
    ''' </summary>
    Private Function GetAppConfigAll() As System.Collections.ArrayList
        Dim listSetting As New ArrayList

        For Each setting In System.Configuration.ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings.AllKeys
            Dim setName As String = CType(setting, String)
            Dim enTity As RecentValue = New RecentValue
            enTity.sName = setName
            Dim num As Integer
            ' A value such as "15" sets iValue to 15. Values like "abc" or "15.5" fail
            ' Integer.TryParse, so iValue keeps its default.
            If Integer.TryParse(GetAppConfig(setName), num) Then enTity.iValue = CInt(GetAppConfig(setName))
            listSetting.Add(enTity)
        Next
        listSetting.Sort()
        listSetting.Reverse()
        Return listSetting
    End Function

    ''' <summary>
    ''' The flag is raised before the worker starts and is cleared by BackgroundWorker3_DoWork.
    ''' InitialiseProgress(1) expects the single RegisterProgress call in that worker's Finally.
    ''' RunWorkerAsync throws if the worker is already busy, and that exception is swallowed here.
    ''' </summary>
    Public Function RefreshSalesData()
        Try
            cSession.bRefreshDataAfterSaleInProgress = True
            InitialiseProgress(1)
            Me.BackgroundWorker3.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' The order matters. Everything is shown, then rights hide buttons, then containers with no
    ''' visible buttons are hidden, then channel rules hide more. Groups emptied by those channel
    ''' rules are removed last by HideEmptyNaviGroups.
    ''' </summary>
    Private Sub ApplySecurity()
        Try
            '----------------------------------------------------------
            ' Calling following method to trigger Web application Navigationbar group
            EnableWebApps(cSession.bWebAppPermissions)

            ''----------------------------------------------------------
            'Make all navbar band visible to apply security
            ShowNavigationBars()

            ' Traversal from the left bar reaches every CustomButton nested in its bands, client
            ' areas, groups and panels.
            TraverseNApplySecurity(Me.NaviBarButtonLeft)

            'Hide all navibar groups if all of its controls are hidden
            Me.HideNavigationBars()

            ' The compose button is checked on its own, with its own SecurityFunctionID.
            CheckSecurityRights(btnMessageCompose, btnMessageCompose.SecurityFunctionID)

            ' Display Call Centre if user has access to any of employee channels.

            CheackChannelSitePermission()

            ' Runs after the channel rules so that groups whose buttons those rules hid also
            ' disappear. ShowHideChannelNaviGroups then ties each sales channel group to its
            ' buttons.
            HideEmptyNaviGroups()
            ShowHideChannelNaviGroups()

        Catch ex As Exception
            ' Any exception stops the remaining steps, leaving the bar partly configured, and is
            ' shown to the user.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub HideEmptyNaviGroups()

        ' A group stays visible only if it still contains at least one visible CustomButton.
        For Each oNaviGroup As NaviGroup In NaviBand_All_Groups
            oNaviGroup.Visible = GetNaviBandVisibleStatus(oNaviGroup)
        Next

        ' Hiding groups can change which group sits at the top, so each composition is collapsed
        ' and its top visible group re-expanded before resizing.
        SetExpandedGroup(NaviBand_Sales_GroupComposition)
        SetExpandedGroup(NaviBand_CustomerService_GroupComposition)
        SetExpandedGroup(NaviBand_Setup_GroupComposition)

        HandleNaviBandClientResize(NaviBandSales, NaviBand_Sales_GroupComposition, GetClientReducionHeight(NaviBand_Sales_GroupComposition))
        HandleNaviBandClientResize(NaviBandSales, NaviBand_CustomerService_GroupComposition, GetClientReducionHeight(NaviBand_CustomerService_GroupComposition))
        HandleNaviBandClientResize(NaviBandSales, NaviBand_Setup_GroupComposition, GetClientReducionHeight(NaviBand_Setup_GroupComposition))

    End Sub

    Private Sub ShowHideChannelNaviGroups()

        ' The Call Centre and Retail groups each stay visible while either of their two buttons is
        ' visible.
        NG_Sales_B2B.Visible = btnB2B.Visible
        NG_Sales_CallCenter.Visible = (btnCallCentre.Visible OrElse btnSaleFulfillment.Visible)
        NG_Sales_Distribution.Visible = btnDistribution.Visible
        NG_Sales_Fulfilment.Visible = btnFulFilSales.Visible
        NG_Sales_Internet.Visible = btnInternet.Visible
        NG_Sales_Retail.Visible = (btnRetail.Visible OrElse btnSaleFulfillmentRetail.Visible)

        SetExpandedGroup(NaviBand_Sales_GroupComposition)
        HandleNaviBandClientResize(NaviBandSales, NaviBand_Sales_GroupComposition, GetClientReducionHeight(NaviBand_Sales_GroupComposition))

    End Sub

    ''' <summary>
    ''' Collapses every group in the list, then expands at most one: the first in list order that is
    ''' visible and at Y = 0. If none matches, all stay collapsed.
    ''' </summary>
    Private Sub SetExpandedGroup(ByRef NaviGroupItems As List(Of NaviGroup))

        For Each oNaviGroup As NaviGroup In NaviGroupItems
            oNaviGroup.Collapse()
        Next

        For Each oNaviGroup As NaviGroup In NaviGroupItems
            ' Y = 0 picks the group positioned at the top of its container.
            If oNaviGroup.Visible = True And oNaviGroup.Location.Y = 0 Then
                oNaviGroup.Expand()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets the bar to fully visible so the later steps only need to hide. Control.Visible reads
    ''' False while any parent is hidden, so this must precede the button checks.
    ''' </summary>
    Private Sub ShowNavigationBars()
        Me.NaviBarButtonLeft.SuspendLayout()
        Me.NaviBandRecent.Visible = True
        Me.NaviBandSearch.Visible = True
        Me.NaviBandWeb.Visible = True
        Me.NaviBandManagement.Visible = True
        Me.NaviBandAccounts.Visible = True
        Me.NaviBandSetup.Visible = True
        Me.NaviBandCustomerService.Visible = True
        Me.NaviBandMarketing.Visible = True
        Me.NaviBandRepair.Visible = True
        Me.NaviBandSales.Visible = True
        Me.NaviBandWarehouse.Visible = True
        Me.NaviBandWeb.Visible = True

        ' Every group starts collapsed, then one default group per composition is expanded.
        For Each oNaviGroup As NaviGroup In NaviBand_All_Groups
            oNaviGroup.Visible = True
            oNaviGroup.Collapse()
        Next

        NG_Sales_Retail.Expand()
        NG_CustomerService_Customer.Expand()
        NG_Setup_UserManagement.Expand()

        Me.NaviBarButtonLeft.ResumeLayout()
    End Sub

    Private Sub HideNavigationBars()
        Me.NaviBarButtonLeft.SuspendLayout()

        ' Management is hidden by permission alone. The band checks below do not recompute it, and
        ' the Recent and Search bands are left as they are.
        If EmployeeAccessPermited(SecurityFunctions.ManagementGroup, False) = False Then Me.NaviBandManagement.Visible = False

        '' to make Not Visible All the  NaviBands if all Buttons for NaviBand Visibility are false
        Me.NaviBandWeb.Visible = GetNaviBandVisibleStatus(Me.NaviBandWeb)
        ' Each band is shown only if some CustomButton inside it is still visible after the
        ' security checks.
        Me.NaviBandAccounts.Visible = GetNaviBandVisibleStatus(Me.NaviBandAccounts)
        Me.NaviBandSetup.Visible = GetNaviBandVisibleStatus(Me.NaviBandSetup)
        Me.NaviBandCustomerService.Visible = GetNaviBandVisibleStatus(Me.NaviBandCustomerService)
        Me.NaviBandMarketing.Visible = GetNaviBandVisibleStatus(Me.NaviBandMarketing)
        Me.NaviBandSales.Visible = GetNaviBandVisibleStatus(Me.NaviBandSales)
        Me.NaviBandWarehouse.Visible = GetNaviBandVisibleStatus(Me.NaviBandWarehouse)
        Me.NaviBandRepair.Visible = GetNaviBandVisibleStatus(Me.NaviBandRepair)

        '' Repair Tab should be visible only if bDefectItemManagement= True 
        If cSession.CompanyData.Tables("tblCompany").Columns("bDefectItemManagement") Is Nothing OrElse CBool(cSession.CompanyData.Tables("tblCompany").Rows(0)("bDefectItemManagement")) = False Then
            Me.NaviBandRepair.Visible = False
        End If

        ' After bands may have been hidden, the left bar is reset to Search and the right bar to
        ' Alerts.
        Me.NaviBarButtonLeft.ActiveBand = Me.NaviBandSearch
        Me.txtSearchControls.Focus()

        Me.NaviBarRight.ActiveBand = Me.NaviBandAlerts
        Me.NaviBarButtonLeft.ResumeLayout()
    End Sub

    Private Function GetNaviBandVisibleStatus(ByVal Cntrl As Control) As Boolean
        ' Result starts True, meaning "no visible button". IsEmptyControl clears it on the first
        ' visible CustomButton. The negation therefore returns True only when such a button
        ' exists; a container with none returns False.
        Dim Result As Boolean = True
        IsEmptyControl(Cntrl, Result)
        Return Not Result
    End Function

    Private Sub IsEmptyControl(ByVal Cntrl As Control, ByRef bState As Boolean)
        ' Only these container types are descended into. Buttons inside any other kind of control
        ' are never seen.
        If TypeOf (Cntrl) Is NaviBand OrElse TypeOf (Cntrl) Is NaviBandClientArea OrElse TypeOf (Cntrl) Is NaviGroup OrElse _
            TypeOf (Cntrl) Is FlowLayoutPanel OrElse TypeOf (Cntrl) Is Panel Then
            For Each oControl As Control In Cntrl.Controls
                IsEmptyControl(oControl, bState)
            Next
        Else
            If TypeOf (Cntrl) Is CustomButton AndAlso Cntrl.Visible = True Then
                bState = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Depth-first walk. Security is applied to each CustomButton, and children are visited only
    ''' for the listed container types. A NaviBar gets ResumeLayout after all of its children are
    ''' processed.
    ''' </summary>
    Private Sub TraverseNApplySecurity(ByVal Cntrl As Windows.Forms.Control)
        If Cntrl IsNot Nothing Then

            If TypeOf (Cntrl) Is CustomButton Then
                Me.CheckSecurityRights(Cntrl, DirectCast(Cntrl, CustomButton).SecurityFunctionID)
            End If

            If TypeOf (Cntrl) Is FlowLayoutPanel OrElse TypeOf (Cntrl) Is Panel OrElse _
                TypeOf (Cntrl) Is NaviGroup OrElse _
                TypeOf (Cntrl) Is NaviBandClientArea OrElse TypeOf (Cntrl) Is NaviBand OrElse _
                TypeOf (Cntrl) Is NaviBar Then

                For Each ctrl As Windows.Forms.Control In Cntrl.Controls
                    TraverseNApplySecurity(ctrl)
                Next
                If TypeOf (Cntrl) Is NaviBar Then
                    DirectCast(Cntrl, NaviBar).ResumeLayout()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works on the channels that are inactive for the logged-in site. A row for a channel hides
    ''' that channel's buttons. Consumer return and deal buttons are then re-shown according to
    ''' which channels remain active and the employee's FSP, RetailFSP and DealsOnline rights.
    ''' </summary>
    Private Sub CheackChannelSitePermission()

        Try
            ' Show access of pages as per the channel access given for the employee.
            Dim ds As New DataSet
            ' Remove channels which are deactivated for the site validate data with 0 record
            Dim dtLoggedInSiteChannel As DataTable = Nothing
            Dim dtLoggedInSiteChannelOriginal As DataTable = AllSiteChannels(cSession.LogedInSiteID, False, 1, True)
            ' Merging an empty row array adds no table. With no inactive channels, Tables.Count
            ' stays 0 and dtLoggedInSiteChannel stays Nothing, which the checks below rely on.
            ds.Merge(dtLoggedInSiteChannelOriginal.Select("bActive = 0"))
            If ds.Tables.Count > 0 Then
                dtLoggedInSiteChannel = ds.Tables(0)
            End If

            ' Hide functions for which employee does not have channle level access now.
            btnRetailConsumerReturn.Visible = False
            btnConsumerReturn.Visible = False
            btnDeals.Visible = False

            If dtLoggedInSiteChannel IsNot Nothing AndAlso dtLoggedInSiteChannel.Rows.Count > 0 Then
                For Each r As DataRow In dtLoggedInSiteChannel.Rows
                    ' ChannelID is converted through its string form. A CC row matches a case with
                    ' no body, so it hides nothing.
                    Select Case Integer.Parse(r("ChannelID"))
                        Case Channels.CC
                        Case Channels.DS 'distributor
                            btnB2B.Visible = False
                            btnConsumerReturn.Visible = False
                            btnDeals.Visible = False
                        Case Channels.SF
                            btnCallCentre.Visible = False
                            btnConsumerReturn.Visible = False
                            btnSaleFulfillment.Visible = False
                            btnDeals.Visible = False
                        Case Channels.FM
                            btnDistribution.Visible = False
                            btnConsumerReturn.Visible = False
                            btnDeals.Visible = False
                        Case Channels.CM
                            btnExternalCallCentre.Visible = False
                            btnConsumerReturn.Visible = False
                            btnDeals.Visible = False
                        Case Channels.FU
                            btnFulFilSales.Visible = False
                            btnConsumerReturn.Visible = False
                            btnDeals.Visible = False
                        Case Channels.IN 'Internet
                            btnInternet.Visible = False
                            btnConsumerReturn.Visible = False
                            btnSaleFulfillment.Visible = False
                            btnDeals.Visible = False
                        Case Channels.RT 'Retail
                            btnRetail.Visible = False
                            btnConnectionSale.Visible = False
                            btnRetailUpgradeEligibility.Visible = False
                            btnRetailDeal.Visible = False
                            btnRetailConsumerReturn.Visible = False
                    End Select
                Next
            End If

            ' Hide Online Sales Controls at distribution properties if employee does not have online sale channel access
            If dtLoggedInSiteChannel IsNot Nothing AndAlso dtLoggedInSiteChannel.Rows.Count > 0 Then
                Dim drRetilChannel() As DataRow
                ' No rows here means Retail is not among the inactive channels.
                drRetilChannel = dtLoggedInSiteChannel.Select("ChannelID =" & Channels.RT)

                If drRetilChannel.Length = 0 Then
                    ' Because FSP online option should be always visible for the Retail channel.
                    If EmployeeAccessPermited(SecurityFunctions.RetailFSP, False) Then
                        btnRetailConsumerReturn.Visible = True
                    End If
                    Dim drChannel() As DataRow
                    ' Looks in the unfiltered table for any active channel other than Retail. Only
                    ' if one exists are the general consumer return and deals buttons offered.
                    drChannel = dtLoggedInSiteChannelOriginal.Select("bActive=1 and ChannelID<>" & Channels.RT)

                    If drChannel.Length > 0 Then
                        ' Because FSP online option should be always visible for at least one Channel (Other than the Retail channel).
                        If EmployeeAccessPermited(SecurityFunctions.FSP, False) Then
                            btnConsumerReturn.Visible = True

                        End If
                        If EmployeeAccessPermited(SecurityFunctions.DealsOnline, False) Then
                            btnDeals.Visible = True
                        End If
                    End If

                Else
                    ' Retail is inactive, so retail fulfilment is hidden. General consumer returns
                    ' and deals still depend only on the employee's rights.
                    btnSaleFulfillmentRetail.Visible = False
                    If EmployeeAccessPermited(SecurityFunctions.FSP, False) Then
                        btnConsumerReturn.Visible = True
                    End If
                    If EmployeeAccessPermited(SecurityFunctions.DealsOnline, False) Then
                        btnDeals.Visible = True
                    End If
                End If
            Else
                ' No inactive channels at all. Both return buttons follow the employee's rights,
                ' while deals stay hidden.
                btnSaleFulfillmentRetail.Visible = False

                ' Because FSP online option should be always visible for at least one Channel (Other than the Retail channel).
                If EmployeeAccessPermited(SecurityFunctions.RetailFSP, False) Then
                    btnRetailConsumerReturn.Visible = True
                End If
                If EmployeeAccessPermited(SecurityFunctions.FSP, False) Then
                    btnConsumerReturn.Visible = True
                End If
                btnDeals.Visible = False

            End If

            ' Hide Manage Fulfilment option on Call Centre
            If dtLoggedInSiteChannel IsNot Nothing AndAlso dtLoggedInSiteChannel.Rows.Count > 0 Then
                Dim drSaleChannel() As DataRow
                ' Sale fulfilment is hidden when SF is inactive. The Else branch below also hides
                ' it when there are no inactive channel rows.
                drSaleChannel = dtLoggedInSiteChannel.Select("ChannelID =" & Channels.SF)

                If drSaleChannel.Length <> 0 Then
                    btnSaleFulfillment.Visible = False
                End If
            Else
                btnSaleFulfillment.Visible = False
            End If

            ' These run last so their hiding overrides anything the channel rules re-showed. An
            ' exception anywhere above skips them, and it is swallowed.
            HideControlsforvirtualSite()

            HideBinAndBulk()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Hides the channel sale controls for a virtual warehouse site
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HideControlsforvirtualSite()
        ' Reads the first row of the site's first table. A DBNull flag is treated as not virtual.
        ' IIf evaluates both arguments before choosing.
        Dim dsSiteData As DataSet = cSession.LoggedInSite
        If IIf(IsDBNull(dsSiteData.Tables(0).Rows(0)("bVirtualWareHouse")), False, dsSiteData.Tables(0).Rows(0)("bVirtualWareHouse")) Then
            btnCallCentre.Visible = False
            btnExternalCallCentre.Visible = False
            btnB2B.Visible = False
            btnFulFilSales.Visible = False
            btnDeals.Visible = False
            btnInternet.Visible = False
        End If
    End Sub


    Private Sub HideBinAndBulk()
        Try
            'hide Bin and Bulk location containers
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                Dim drs() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")
                If drs.Length > 0 Then
                    If CStr(drs(0)("Value")).Trim.ToUpper = "FALSE" Then
                        btnBinBulk.Visible = False

                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Creates nine workers. Because their handlers use Handles clauses, assigning each field wires
    ''' its DoWork handler. This must run before any RunWorkerAsync, such as the one in
    ''' RefreshSalesData.
    ''' </summary>
    Private Sub InitializeBackgroundWorkers()
        ' 
        'bgwMessageNew
        ' 
        Me.bgwMessageNew = New ExtendedBackgroundWorker()
        ' 
        'BackgroundWorker1
        ' 
        Me.BackgroundWorker1 = New ExtendedBackgroundWorker()
        ' 
        'BackgroundWorker2
        ' 
        Me.BackgroundWorker2 = New ExtendedBackgroundWorker()
        ' 
        'ExtendedBackgroundWorker2
        ' 
        Me.ExtendedBackgroundWorker2 = New ExtendedBackgroundWorker()
        ' 
        'bgwSetBusinessServiceURLs
        ' 
        Me.bgwSetBusinessServiceURLs = New ExtendedBackgroundWorker()
        ' 
        'bgwAlerts
        ' 
        Me.bgwAlerts = New ExtendedBackgroundWorker()
        ' 
        'BackgroundWorker4
        ' 
        Me.BackgroundWorker4 = New ExtendedBackgroundWorker()
        ' 
        'bgwCheckIdleTime
        ' 
        Me.bgwCheckIdleTime = New ExtendedBackgroundWorker()
        ' 
        'BackgroundWorker3
        ' 
        Me.BackgroundWorker3 = New ExtendedBackgroundWorker()

    End Sub

#Region "BackGround worker events"

    ''' <summary>
    ''' Runs on a worker thread, so the refresh button is changed through SetVisible. The outer
    ''' Finally guarantees RegisterProgress even after the early Return or a swallowed exception.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Try
                Dim bResult As Boolean = LoadKeyIndicatorData()
                ' A failed load leaves the refresh button unchanged, but progress is still
                ' registered.
                If bResult = False Then
                    Return
                End If
                If pnlKeyIndicatorsLevel1.Visible Or pnlKeyIndicatorsLevel2.Visible Or pnlKeyIndicatorsLevel3.Visible Or pnlKeyIndicatorsLevel4.Visible Or pnlAlerts.Visible Then
                    SetVisible(btnKeyIndicatorsRefresh, True)
                End If
            Catch ex As Exception

            End Try

        Finally
            RegisterProgress()
        End Try
    End Sub


    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Try
            ' Fetches one compressed byte list and decompresses it into a DataSet. Each table is
            ' then copied into its own DataSet on cSession.
            Dim replyBytes As Byte() = Common.oWS.InitialisationRetailSecondaryByteList(cSession.LogedInEmployeeID, cSession.LogedInSiteID, Channels.SF, cSession.DealerCode)
            Dim iLen As Integer = 0
            Dim dsRes As DataSet = DecompressDataSet(replyBytes, iLen)
            ' A missing permissions table means no web app access. Otherwise the first row's
            ' AccessWebApps becomes the flag that ApplySecurity passes to EnableWebApps.
            If (dsRes.Tables("tblApplicationPermissions") Is Nothing) Then
                cSession.bWebAppPermissions = False
            Else
                cSession.bWebAppPermissions = CBool(dsRes.Tables("tblApplicationPermissions").Rows(0)("AccessWebApps"))
            End If
            ' Creating EmployeeFunction dataset 
            Dim dsEmployeeFunction As New DataSet
            ' Copy is needed because a DataTable already owned by dsRes cannot be added to a
            ' second DataSet. A missing table makes Copy fail on Nothing. The later session lists
            ' are then left unset, and only RegisterProgress runs.
            dsEmployeeFunction.Tables.Add(dsRes.Tables("tblEmployeeFunction").Copy())
            cSession.EmployeeFunction = dsEmployeeFunction


            Dim dsTrackableFormat As New DataSet
            dsTrackableFormat.Tables.Add(dsRes.Tables("tblTrackableFormat").Copy())
            cSession.TrackableFormatList = dsTrackableFormat

            Dim dsPaymentMethod As New DataSet
            dsPaymentMethod.Tables.Add(dsRes.Tables("tblPaymentMethod").Copy())
            cSession.PaymentMethod = dsPaymentMethod

            Dim dsMandatoryFields As New DataSet
            dsMandatoryFields.Tables.Add(dsRes.Tables("tblCustomerMandatoryField").Copy())
            cSession.CustomerMandetoryFields = dsMandatoryFields

            Dim dsFullFillmentSaleRule As New DataSet
            dsFullFillmentSaleRule.Tables.Add(dsRes.Tables("tblFulfilmentSaleRule").Copy())
            dsFullFillmentSaleRule.Tables.Add(dsRes.Tables("tblFulfilmentSaleRuleDetail").Copy())
            cSession.FullFillmentSaleRuleList = dsFullFillmentSaleRule

            Dim dsEBusinessProcess As New DataSet
            dsEBusinessProcess.Tables.Add(dsRes.Tables("tblEbusinessProcess").Copy())
            cSession.EBusinessProcessList = dsEBusinessProcess

            Dim dsBlank As New DataSet
            ' BlankData combines the logged-in site table with the two inventory audit tables
            ' added below.
            dsBlank.Tables.Add(cSession.LoggedInSite.Tables("tblSite").Copy())


            ' handle Inventory Audit 
            Dim dsAudit As New DataSet
            dsBlank.Tables.Add(dsRes.Tables("tblInventoryAudit").Copy)
            dsBlank.Tables.Add(dsRes.Tables("tblInventoryAuditDetail").Copy)
            cSession.BlankData = dsBlank

            Dim dsleadMandatoryfields As New DataSet
            dsleadMandatoryfields.Tables.Add(dsRes.Tables("tblLeadMandatoryFields").Copy)
            cSession.LeadMandetoryFields = dsleadMandatoryfields


            Dim dsProductCategory As New DataSet
            dsProductCategory.Tables.Add(dsRes.Tables("tblProductCategory").Copy())
            cSession.ProductCategoryList = dsProductCategory

            Dim dsSupplier As New DataSet
            dsSupplier.Tables.Add(dsRes.Tables("tblSupplier").Copy())
            cSession.SupplierList = dsSupplier

            Dim dsdepartment As New DataSet
            dsdepartment.Tables.Add(dsRes.Tables("tblDepartment").Copy())
            cSession.DepartmentList = dsdepartment

            ' Start shift management
            Me.Invoke(New MethodInvoker(AddressOf EnableShiftMenuItems))


            ' Invoke blocks until EnableShiftMenuItems has finished on the UI thread, so
            ' StartOcius runs after it.
            StartOcius()
        Catch ex As Exception

        Finally
            RegisterProgress()
        End Try
    End Sub

    ''' <summary>
    ''' The refresh flag is cleared only when SaleInitialDataList completes without throwing.
    ''' RegisterProgress balances the InitialiseProgress(1) in RefreshSalesData.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        Try
            SaleInitialDataList()
            cSession.bRefreshDataAfterSaleInProgress = False
            'Call GarbageCollector
            CallGarbageCollector()
        Catch ex As Exception

        Finally
            RegisterProgress()
        End Try
    End Sub

    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Try
            ' BeginInvoke only queues callBuildDashBoard on the UI thread and returns, so this
            ' worker ends before the dashboard is built.
            Me.BeginInvoke(callBuildDashBoard)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub bgwAlerts_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwAlerts.DoWork
        Try
            LoadKeyIndicatorAlters()
            ' bAlertLoaded becomes True only if loading the alerts did not throw.
            bAlertLoaded = True
        Catch ex As Exception

        End Try

    End Sub


    Private Sub bgwCheckIdleTime_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckIdleTime.DoWork
        ' The setting 74 lookup sits outside the Try. A missing row throws
        ' IndexOutOfRangeException straight out of DoWork, which BackgroundWorker reports through
        ' RunWorkerCompleted.
        Dim drs() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=74")
        Dim drRow As DataRow = drs(0)
        Try
            ' The stored value is multiplied by 60, so 15 gives iIdleTime = 900. Zero or a
            ' negative value never starts the timer.
            If drRow("value") > 0 Then
                iIdleTime = CInt(drRow("value") * 60)
                Me.BeginInvoke(CallTimerStart)
            End If
        Catch ex As Exception
            ' The rethrow sends the error to the worker's completion event instead of losing it.
            Throw ex
        End Try
    End Sub
#End Region

#Region "Messages"
    Private Sub bgwMessageNew_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwMessageNew.DoWork
        Try
            ' Errors from either check are shown in a critical message box and are not rethrown.
            CheckForNewMessages()
            CheckForNewTasks()

            If Me.flpMessages.Visible Then
                SetVisible(btnMessageNewRefresh, True)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally

        End Try
    End Sub
#End Region

    Private Sub bgwSetBusinessServiceURLs_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSetBusinessServiceURLs.DoWork

        'Setting Business Service URls
        Try
            ' The URLs are set for the RT channel. An existing oWsReference is reinitialised so it
            ' uses the new URL.
            Common.SetBusinessServiceURL(Channels.RT)
            'Recently web service have been created with Page Security, if service web URl is been changed
            ' then Initialize the common web reference service
            If Not Common.oWsReference Is Nothing Then
                Common.oWsReference.InitializeService()
            End If
        Catch ex As Exception
            ' Rethrown so the failure reaches the worker's RunWorkerCompleted handler.
            Throw ex
        End Try

    End Sub

End Class
