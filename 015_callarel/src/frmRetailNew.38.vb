' Builds the retail sale form's hot-deals grid and quick-links grid, opens the tariff and handset
' matrix when a deal link is clicked, and runs the form's load sequence. Hot deals and profile
' quick links are both cached in cSession. The sale and utility web services are called only when
' that cache is empty or does not match the current profile. Load reads site, channel,
' system-setting and user-right data from cSession into the form's flags, then shows, hides or
' enables controls from them. CreateDealsGridColumnStyle defines the only columns dgvDeals shows,
' so it has to run before BindHotDeals binds data.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Calritro.View.Common
Imports callarel.mCommon
Imports System.Data.SqlClient
Imports Calritro.View.Customer
Imports Calritro.View.Utility
Imports System.Web.HttpUtility
Imports Calritro.View.Common.wsSaleServiceAPI
Imports Calritro.View.Sale

Partial Public Class frmRetailNew
	Inherits frmBase
#Region "Declaration"

#End Region

#Region "Deals Matrix Implementation"

    Private Sub CreateDealsGridColumnStyle()
        Try
            ' Clearing the columns first means a repeated call rebuilds the grid instead of adding
            ' a second set of columns.
            dgvDeals.Columns.Clear()
            dgvDeals.AllowUserToAddRows = False
            ' With auto-generation off, binding a List(Of Deal) shows only the two columns added
            ' below, not every public property of Deal.
            dgvDeals.AutoGenerateColumns = False
            dgvDeals.EnableHeadersVisualStyles = False
            dgvDeals.RowHeadersVisible = False
            dgvDeals.ColumnHeadersVisible = False
            dgvDeals.MultiSelect = False
            dgvDeals.BorderStyle = BorderStyle.None
            dgvDeals.CellBorderStyle = DataGridViewCellBorderStyle.None

            ' The grid background, the default cell style and pnlDeals all share this one colour,
            ' so the borderless, headerless grid blends into its panel.
            Dim linkBackColor As Color = Color.FromArgb(216, 234, 246)
            dgvDeals.BackgroundColor = linkBackColor

            Dim gridStyle As DataGridViewCellStyle = _
           New DataGridViewCellStyle() With {.Font = New Font("Tahoma", 15, GraphicsUnit.Pixel), _
                                             .BackColor = linkBackColor}

            dgvDeals.DefaultCellStyle = gridStyle
            pnlDeals.BackColor = linkBackColor

            ' A 28-pixel row height leaves room for the 15-pixel Tahoma font set in the default
            ' cell style.
            dgvDeals.RowTemplate.Height = 28
            dgvDeals.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvDeals.Columns
                ' The ObjectID text column comes first and the DisplayName link-label column
                ' second. BindHotDeals fills DisplayName on every deal before binding, so the link
                ' text is ready when the rows appear.
                .Add(AddDataGridViewColumn("", "ObjectID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("", "DisplayName", 250, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub BindHotDeals()
        Dim lstHotDeals As List(Of Deal)
        Dim BusinessObjectOutOfDeal As BusinessObjectOutOfDeal
        Dim Deal As Deal
        Try

            ' The session list is used as it stands when it has items. The sale service is asked
            ' only when the list is Nothing or empty.
            lstHotDeals = cSession.HotDealList
            If lstHotDeals Is Nothing OrElse lstHotDeals.Count = 0 Then
                BusinessObjectOutOfDeal = oWsSaleServiceAPI.HotDealsList(Me.AuthWsSaleService)
                ' Only a successful, non-empty result is cached. An error or an empty answer
                ' leaves the cache unset, so the service is asked again on the next call.
                If BusinessObjectOutOfDeal.IsError = False Then
                    If Not BusinessObjectOutOfDeal.BusinessObjectList Is Nothing AndAlso BusinessObjectOutOfDeal.BusinessObjectList.Length > 0 Then
                        lstHotDeals = BusinessObjectOutOfDeal.BusinessObjectList.ToList()
                        cSession.HotDealList = lstHotDeals 'cache the hot deals list
                    End If
                End If
            End If
            ' When the cache is empty and the service gives nothing, an empty list is bound, which
            ' clears the grid instead of leaving old rows.
            If lstHotDeals Is Nothing Then lstHotDeals = New List(Of Deal)
            For Each Deal In lstHotDeals
                ' DisplayName is rebuilt from Name and Total on each call, so repeated binds give
                ' the same text. For example, name "Gold Plan", symbol "$" and Total 19.5 give
                ' "Gold Plan @ $19.50". The "#0.00" format has no grouping, so 1234.5 gives
                ' "1234.50". These objects are the ones held in the session cache, so the new text
                ' persists there too.
                Deal.DisplayName = String.Format("{0} @ {1}{2}", Deal.Name, cSession.CurrencySymbol, Deal.Total.ToString("#0.00"))
            Next
            dgvDeals.DataSource = lstHotDeals
            ' Clearing the selection after binding keeps the first row from showing as selected.
            dgvDeals.ClearSelection()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub BindQuickLinks()
        Dim ProfileQuickLinks As wsUtilityAPI.ProfileQuickLinks
        Dim CRQuickLink As wsUtilityAPI.QuickLink
        Dim lstQuickLinks As List(Of wsUtilityAPI.QuickLink)
        Dim QuickLink As wsUtilityAPI.QuickLink
        Dim BusinessObjectOutOfProfileQuickLinks As wsUtilityAPI.BusinessObjectOutOfProfileQuickLinks
        Dim existingProfileQuickLinks As wsUtilityAPI.ProfileQuickLinks
        Dim lstProfileQuickLinks As List(Of wsUtilityAPI.QuickLink)
        Dim CRProfileQuickLink As wsUtilityAPI.QuickLink

        Try
            ' With no profile, the list holds at most the Sale Return link, shown only if the
            ' rights check passes. Execution then goes on to the cached-profile test below rather
            ' than leaving the method.
            If cSession.UserProfileID = 0 Then
                lstProfileQuickLinks = New List(Of wsUtilityAPI.QuickLink)
                ' The rights check uses iSalePersonID when it is non-zero and otherwise the
                ' logged-in employee. The same check guards the Sale Return link in all three
                ' branches.
                If frmUserRightsValidate.VerifyUserRight(165, 2, CInt(IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID)), False) Then

                    CRQuickLink = New wsUtilityAPI.QuickLink
                    With CRQuickLink
                        .ObjectID = 0
                        .QuicklinkName = "Sale Return"
                        .QuicklinkIcon = BelraTix.Images.ConvertImage(WinResourceFile.ss_m_icon_Consumer_Return)
                        .QuicklinkShortcutKey = "R"
                    End With
                    If lstProfileQuickLinks.Where(Function(item) item.QuicklinkName = "Sale Return").Count = 0 Then
                        lstProfileQuickLinks.Insert(0, CRQuickLink)
                    End If
                End If

                dgvQuickLinks.DataSource = lstProfileQuickLinks
                dgvQuickLinks.ClearSelection()
            End If

            ProfileQuickLinks = cSession.UserProfileQuickLinks
            ' Cached links are reused only when they belong to the current profile ID and are
            ' non-empty. Otherwise a non-zero profile is fetched from the utility service.
            If Not ProfileQuickLinks Is Nothing AndAlso ProfileQuickLinks.ProfileID = cSession.UserProfileID AndAlso _
                        Not ProfileQuickLinks.QuickLinkList Is Nothing AndAlso ProfileQuickLinks.QuickLinkList.Length > 0 Then

                lstQuickLinks = ProfileQuickLinks.QuickLinkList.ToList()

                If frmUserRightsValidate.VerifyUserRight(165, 2, CInt(IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID)), False) Then

                    QuickLink = New wsUtilityAPI.QuickLink
                    With QuickLink
                        .ObjectID = 0
                        .QuicklinkName = "Sale Return"
                        .QuicklinkIcon = BelraTix.Images.ConvertImage(WinResourceFile.ss_m_icon_Consumer_Return)
                        .QuicklinkShortcutKey = "R"
                    End With
                    ' Under Option Compare Text this name test ignores case, so a list that
                    ' already holds "Sale Return" in any casing gets no second copy. The cached
                    ' list already holds the link after the fetch below, so this is what keeps it
                    ' from being added twice.
                    If lstQuickLinks.Where(Function(item) item.QuicklinkName = "Sale Return").Count = 0 Then
                        lstQuickLinks.Insert(0, QuickLink)
                    End If
                End If

                dgvQuickLinks.DataSource = lstQuickLinks
                dgvQuickLinks.ClearSelection()
            Else

                If cSession.UserProfileID > 0 Then
                    BusinessObjectOutOfProfileQuickLinks = oWsUtilityAPI.ProfileQuickLinkDataList(New wsUtilityAPI.ProfileSearchParams() With {.ProfileID = cSession.UserProfileID}, Me.AuthWsUtilityAPI)
                    ' A service error leaves the method with the grid and the cache unchanged.
                    If BusinessObjectOutOfProfileQuickLinks.IsError Then Exit Sub
                    If Not BusinessObjectOutOfProfileQuickLinks.BusinessObjectList Is Nothing AndAlso BusinessObjectOutOfProfileQuickLinks.BusinessObjectList.Length > 0 Then

                        ' SingleOrDefault throws when the service returns more than one entry for
                        ' the profile, and the catch block rethrows that exception.
                        existingProfileQuickLinks = BusinessObjectOutOfProfileQuickLinks.BusinessObjectList.ToList().SingleOrDefault()
                        If Not existingProfileQuickLinks.QuickLinkList Is Nothing AndAlso existingProfileQuickLinks.QuickLinkList.Length > 0 Then
                            lstProfileQuickLinks = existingProfileQuickLinks.QuickLinkList.ToList()

                            If frmUserRightsValidate.VerifyUserRight(165, 2, CInt(IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID)), False) Then


                                CRProfileQuickLink = New wsUtilityAPI.QuickLink
                                With CRProfileQuickLink
                                    .ObjectID = 0
                                    .QuicklinkName = "Sale Return"
                                    .QuicklinkIcon = BelraTix.Images.ConvertImage(WinResourceFile.ss_m_icon_Consumer_Return)
                                    .QuicklinkShortcutKey = "R"
                                End With
                                If lstProfileQuickLinks.Where(Function(item) item.QuicklinkName = "Sale Return").Count = 0 Then
                                    lstProfileQuickLinks.Insert(0, CRProfileQuickLink)
                                End If
                            End If

                            ' The list with Sale Return inserted is written back before caching,
                            ' so the next call takes the cached branch above. A profile with no
                            ' links is neither cached nor bound.
                            existingProfileQuickLinks.QuickLinkList = lstProfileQuickLinks.ToArray()
                            cSession.UserProfileQuickLinks = existingProfileQuickLinks
                            dgvQuickLinks.DataSource = lstProfileQuickLinks
                            dgvQuickLinks.ClearSelection()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub OnDealLinkClicked(ByVal pDeal As Deal)
        Dim frm As frmSaleTariffHandsetMatrix
        Try
            ' Auto-hide of the navigation bar popup is blocked while the matrix opens. The Finally
            ' block unblocks it on every exit, including the early Exit Sub and exceptions.
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            ' Or does not short-circuit, so every FormLoaded check runs. If any one of these sale
            ' forms is already open, no matrix is opened.
            If Me.FormLoaded("frmSale") Or FormLoaded("frmInheritedUpgradeEligibility") Or FormLoaded("frmNetworkSelection") Or FormLoaded("frmSaleDistribution") Or _
                        FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or _
                        FormLoaded("frmSaleFulfillment") Or FormLoaded("frmSaleInternet") Then
                Exit Sub
            End If

            ' The matrix form gets this form's customer and owner. It is shown and loaded before
            ' the deal's network and the deal itself are passed to it.
            frm = New frmSaleTariffHandsetMatrix(Me.iCustomerID, False) With {.CalritroOwner = Me.CalritroOwner, .StartPosition = FormStartPosition.CenterScreen}
            frm.Show()
            frm.OnLoad()
            frm.NetworkID = pDeal.NetworkID
            frm.OnDealSelected(pDeal)

        Catch ex As Exception
            Throw ex
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

#End Region

    Private Sub Load()
        Try
            ' The flag comes from the first row of tblSite, so that table must hold at least one
            ' row. A DBNull value is read as False.
            Me.bUsePaymentIntegration = CType(IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0)("UsePaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0)("UsePaymentIntegration")), Boolean)
            InitializeNaviBar()
            CreateGridColumnStyle()
            GridStyling2(dgvProducts)
            Calritro.View.Common.Common.AlignForm("1", Me)
            SetControlStatusOnLoad()
            ' The busy cursor is set back to normal in the Finally block, including when the form
            ' closes early for a missing default location.
            Me.Cursor = cSession.BusyMousePointer
            ReceiptCheckBox()

            If Me.bSaleReturn Then
                Me.Text = GetResourceString("frmSaleReturnExchange_txt")
            Else
                Me.Text = GetResourceString("frmSale_Text")
            End If


            ' For a new sale only, the order date is set to today. Going through ToShortDateString
            ' and back with CDate drops the time, so a 14:37 start stores that day at 00:00.
            If (mbDisplaySaleOrder = False) AndAlso (mbLayawaySaleOrder = False) Then
                Me.SaleOrderDate = CDate(New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, Date.Now.Hour, Date.Now.Minute, 0).ToShortDateString)
                lblSalesPerson.Text = cSession.UserName
            End If

            If Not Me.bSaleReturn Then

                CampignCodeList()

            Else
                cboCampaignCode.Visible = False

            End If

            Dim bIsDefaultLocationExist As Boolean
            Dim dsEmployee As New DataSet
            dsEmployee = cSession.EmployeeFunction
            SetVariableValuesOnLoad()
            ' Clearing CalritroOwner after a consumer-return launch means the owner type checks
            ' further down see Nothing and do not match.
            If TypeOf CalritroOwner Is frmConsumerReturn Then
                tsbtnNext.Visible = False
                tsbtnPrevious.Visible = False
                CalritroOwner = Nothing
            End If
            Dim drVirtualWarehouse As DataRow()
            Dim dsGetSiteLocation As New DataSet
            dsGetSiteLocation.Merge(cSession.SiteList.Tables(0).Select("SiteID = " & cSession.LogedInSiteID))
            ' A site counts as virtual only when its first matching row has a non-null
            ' bVirtualWareHouse that is True. The flag shows the supplier-response labels and
            ' later drives the Friday delivery default.
            If dsGetSiteLocation.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsGetSiteLocation.Tables(0).Rows(0)("bVirtualWareHouse")) AndAlso dsGetSiteLocation.Tables(0).Rows(0)("bVirtualWareHouse") = True Then
                mbVirtualSite = True
                lblSupplierRepondStatus.Visible = True
                lblSupRes.Visible = True
            Else
                mbVirtualSite = False
                lblSupplierRepondStatus.Visible = False
                lblSupRes.Visible = False
            End If

            drVirtualWarehouse = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID = 1")
            If drVirtualWarehouse.Length <> 0 Then
                ' The minimum margin comes from the first active row for ChannelID 1. A DBNull
                ' value or no matching row gives 0.
                mdMinimumMargin = CType(IIf(IsDBNull(drVirtualWarehouse(0).Item("MinimumMargin")), 0, drVirtualWarehouse(0).Item("MinimumMargin")), Decimal)
            Else
                mdMinimumMargin = 0
            End If
            Dim bGPVisible As Boolean
            Dim bIsEditSaleDateEnabled As Boolean
            bGPVisible = CheckUserRight(79, Nothing, False)
            bIsEditSaleDateEnabled = CheckUserRight(80, Nothing, False)

            ' The button is shown when either right holds. Right 1012 is checked only after 1009
            ' fails.
            If CheckUserRight(1009, Nothing, False) = True Then
                btnApplyCB.Visible = True
            ElseIf CheckUserRight(1012, Nothing, False) = True Then
                btnApplyCB.Visible = True
            Else
                btnApplyCB.Visible = False
            End If
            ShowHideAverageCostPanel()
            bAllowEditCostAtCostScreen = HasAverageCostEditRights()
            ' If setting 64 has no row, bEditSaleDateSysSetting keeps the value it already had.
            ' The same holds for setting 103 below.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0 Then
                bEditSaleDateSysSetting = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0)("Value"), Boolean)
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value"), Boolean)
            End If

            Dim dsCountryList As DataSet = cSession.CountryList
            If Not dsCountryList Is Nothing AndAlso Not dsCountryList.Tables Is Nothing AndAlso dsCountryList.Tables.Count > 0 Then
                mdtCountry = dsCountryList.Tables(0)
            End If



            pnlGP.Visible = bGPVisible
            ' The sale date picker is enabled only when both the system setting and user right 80
            ' allow it.
            If bEditSaleDateSysSetting Then
                dtpSaleOrderDate.Enabled = bIsEditSaleDateEnabled
            Else
                dtpSaleOrderDate.Enabled = False
            End If
            ' Displaying an existing order skips this block: no location check, no product caches,
            ' no sale listing and no sales person update.
            If mbDisplaySaleOrder = False Then
                bIsDefaultLocationExist = IsDefaultLocationExist()
                If bIsDefaultLocationExist = False Then
                    MsgBox(GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                    ' Without a default location the form warns the user, closes and stops
                    ' loading.
                    Me.Close()
                    Exit Sub
                End If
                bAllowViewProofs = CheckUserRight(1046, Nothing, False)
                Me.dtProduct = cSession.dsCache.Tables("tblProduct")
                Me.dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
                Me.dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                Me.dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
                Me.dtInventory = cSession.dsCache.Tables("tblInventory")
                ' For an existing order, the ID is replaced by the entry at miConnectionID in
                ' iConnectionIDs. If that array is Nothing or empty, no sale is listed.
                If iSaleOrderID > 0 Then
                    If Not iConnectionIDs Is Nothing Then
                        If iConnectionIDs.Length > 0 Then
                            iSaleOrderID = iConnectionIDs(miConnectionID)
                            Me.ListSale(iSaleOrderID)
                        End If
                    End If
                Else
                    ' A new sale is listed with -1 and a new order is set up, except when it was
                    ' started from a consumer return.
                    If Not bFromConsumerReturn Then
                        ListSale(-1)
                        ListSaleOrderNew()
                    End If
                End If
                If mbVirtualSite = True Then
                    ' The cast requires the delivery-method DataSource to be a DataTable. On
                    ' Fridays, the first method flagged for Saturday delivery becomes the default.
                    If Not cmbDeliveryMethod.DataSource Is Nothing AndAlso CType(cmbDeliveryMethod.DataSource, DataTable).Rows.Count > 0 Then
                        Dim dbDeliveryMethod As DataTable = cmbDeliveryMethod.DataSource
                        Dim dr As DataRow() = dbDeliveryMethod.Select("bSaturdayDelivery = 1 ")
                        If dr.Length > 0 AndAlso Date.Today.DayOfWeek = DayOfWeek.Friday Then
                            cmbDeliveryMethod.SelectedValue = dr(0)("DeliverymethodID")
                        End If
                    End If
                End If
                ' The session sales person is taken from the Fullname of the first tblEmployee
                ' row.
                cSession.SalesPerson = CStr(cSession.EmployeeData.Tables("tblEmployee").Rows(0).Item("Fullname"))
            End If
            ' Right 1055 enables or disables all four layaway buttons together.
            If mCommon.CheckUserRight(1055, Nothing, False) = True Then
                Me.btnLayaway.Enabled = True
                Me.btnRetrieveLayaway.Enabled = True
                Me.btnLayaway1.Enabled = True
                Me.btnReceiveLayaway.Enabled = True
            Else
                Me.btnLayaway.Enabled = False
                Me.btnRetrieveLayaway.Enabled = False
                Me.btnLayaway1.Enabled = False
                Me.btnReceiveLayaway.Enabled = False
            End If
            ' A customer-call owner leaves the campaign combo enabled. When iCampaignID is also
            ' positive, the block below runs later and disables it. Both blocks copy
            ' drCampaignCustomer into SaleCustomer when it is present.
            If TypeOf CalritroOwner Is frmCustomerCall Then
                tsbtnOpen.Enabled = False
                cboCampaignCode.Enabled = True
                If Not drCampaignCustomer Is Nothing Then
                    Me.SaleCustomer = drCampaignCustomer
                End If
            End If
            If iCampaignID > 0 Then
                tsbtnOpen.Enabled = False
                cboCampaignCode.Enabled = False
                If Not drCampaignCustomer Is Nothing Then
                    Me.SaleCustomer = drCampaignCustomer
                End If
            End If

            Dim dsLinkSource As DataSet = Calritro.View.Common.cSession.ChannelList
            Dim drLinkSource As DataRow() = dsLinkSource.Tables(0).Select("ChannelID=1")
            ' bOrderValidationRequire is set only when a ChannelID 1 row exists. Otherwise it
            ' keeps its current value.
            If drLinkSource.Length > 0 Then
                If drLinkSource(0).Item("bOrderValidationRequire") = True Then
                    bOrderValidationRequire = True
                Else
                    bOrderValidationRequire = False
                End If
            End If


            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 Then
                If CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value"), Boolean) Then
                    mCommon.CheckUserRight(1149, False, False)
                End If
            End If

            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                ' When the table has rows, the first row with IntegrationTypeID 1, if any,
                ' supplies the supplier ID.
                Dim drIntegrationSupplier As DataRow() = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")
                If drIntegrationSupplier.Length > 0 Then
                    externalSupplierID = Convert.ToInt32(drIntegrationSupplier(0).Item("ExternalSupplierID"))
                End If

            End If

            ' Setting 1071 turns the fulfillment site choice on. The list is filled only for
            ' sales; in every other case the combo and its label are hidden.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1071").Length > 0 Then
                bFulfillmentSiteAllowed = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1071")(0)("Value"), Boolean)
            End If
            If bFulfillmentSiteAllowed Then
                If Not bSaleReturn Then
                    FulfillmentList()
                Else
                    cboFulfillmentSite.Visible = False
                    lblFulfillmentSite.Visible = False
                End If
            Else
                cboFulfillmentSite.Visible = False
                lblFulfillmentSite.Visible = False
            End If
            bAllowToAddKitFundkDiscount = Calritro.View.Common.mCommon.UserRightsValidate(1078, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False)
            ' A return can never add a kit fund discount, whatever the user's right 1078 allows.
            If Me.bSaleReturn Then
                bAllowToAddKitFundkDiscount = False
            End If

            ' The kit fund button and amount box need both bAllowRetailKitFundSystemSetting, which
            ' is not set in this method, and the user right.
            If Not bAllowRetailKitFundSystemSetting OrElse Not bAllowToAddKitFundkDiscount Then
                btnApplyKitfund.Enabled = False
                txtKitfundAmount.Enabled = False

            End If
            ' The price kit fund box is always read-only here. It is hidden entirely when the
            ' system setting is off.
            txtPriceKitfundDiscount.Enabled = False
            If Not bAllowRetailKitFundSystemSetting Then
                lblPriceKitfundDiscount.Visible = False
                txtPriceKitfundDiscount.Visible = False

            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' The cursor is restored whether loading finished, closed early or threw.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


End Class
