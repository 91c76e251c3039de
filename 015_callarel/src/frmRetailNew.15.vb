' Loads and saves a retail sale form: it reads session settings, rights and cached tables into
' form fields, shapes controls, manages trackable items, computes small price and tax values, sets
' print-copy defaults, and sends sale changes to the web service. SetVariableValuesOnLoad fills
' flags and table references that other members use. bEditSaleDateSysSetting feeds
' SetControlStatusOnLoad, and dtTrackableItem is read by both trackable-item members. The sale
' tables dtSaleOrderItem and dtSaleOrderDetail are shared by the trackable methods and UpdateSale,
' which replaces dtSaleOrderDetail with the saved copy. Copy-count defaults go through
' SetDefautlNoofCopiesToPrint, then SetPrintingOptions, and SetPrintingOptionsData behaves
' differently once bLoadCompleted is set.
Option Compare Text

#Region "Imports "
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports callarel.CashManagementLibrary
#End Region

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Splits the outgoing change set before saving. Item, inventory and audit tables are copied
    ''' into dsAutoDespatchSaleData, and most are removed from dsChanges so the save call does not
    ''' receive them. For layaway sales the item and inventory tables stay in dsChanges and
    ''' dsAutoDespatchSaleData is cleared at the end. The audit tables are removed in every case
    ''' where they are present.
    ''' </summary>
    Private Sub UpdateSale(ByVal dsChanges As DataSet)
        Try
            If dsChanges.Tables("tblSaleOrderItem") IsNot Nothing Then

                ' A fresh DataSet is built on each call, so data copied on an earlier save never
                ' carries over.
                dsAutoDespatchSaleData = New DataSet
                dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblSaleOrderItem"))
                If bIsLayawaySale = False Then
                    dsChanges.Tables.Remove("tblSaleOrderItem")
                End If
                ' When there are stock discrepancy rows, the item table is removed even for a
                ' layaway sale, where the step above kept it.
                If dsChanges.Tables("tblStockDiscrepancy") IsNot Nothing Then
                    If dsChanges.Tables("tblStockDiscrepancy").Rows.Count > 0 AndAlso dsChanges.Tables.Contains("tblSaleOrderItem") Then
                        dsChanges.Tables.Remove("tblSaleOrderItem")
                    End If
                End If

                If dsChanges.Tables("tblInventory") IsNot Nothing Then

                    dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventory"))
                    If bIsLayawaySale = False Then
                        dsChanges.Tables.Remove("tblInventory")
                    End If
                End If

                If dsChanges.Tables("tblInventoryAudit") IsNot Nothing Then
                    dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventoryAudit"))
                    dsChanges.Tables.Remove("tblInventoryAudit")
                End If
                If dsChanges.Tables("tblInventoryAuditDetail") IsNot Nothing Then
                    dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventoryAuditDetail"))
                    dsChanges.Tables.Remove("tblInventoryAuditDetail")
                End If
            Else

                ' With no item table, the despatch copy is built only when detail rows exist. If
                ' the detail table is present but empty, dsAutoDespatchSaleData keeps whatever
                ' value it already held.
                If dsChanges.Tables("tblSaleOrderDetail") IsNot Nothing Then
                    If dsChanges.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                        dsAutoDespatchSaleData = New DataSet

                        If dsChanges.Tables("tblInventory") IsNot Nothing Then

                            dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventory"))
                            If bIsLayawaySale = False Then
                                dsChanges.Tables.Remove("tblInventory")
                            End If
                        End If

                        If dsChanges.Tables("tblInventoryAudit") IsNot Nothing Then
                            dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventoryAudit"))
                            dsChanges.Tables.Remove("tblInventoryAudit")
                        End If
                        If dsChanges.Tables("tblInventoryAuditDetail") IsNot Nothing Then
                            dsAutoDespatchSaleData.Merge(dsChanges.Tables("tblInventoryAuditDetail"))
                            dsChanges.Tables.Remove("tblInventoryAuditDetail")
                        End If
                    End If
                Else
                    dsAutoDespatchSaleData = Nothing
                End If
            End If
            ' Runs after both branches, so layaway sales never keep a despatch data set, whatever
            ' was copied above.
            If bIsLayawaySale = True Then
                dsAutoDespatchSaleData = Nothing
            End If
            dsReturn = oWS.SaleOrderSaveWithWorkstation(dsChanges, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.DealerCode)

            ' The returned detail table replaces the form's detail table, so later lookups such as
            ' GetTrackableQty see the saved rows.
            If dsReturn.Tables("tblSaleOrderDetail") IsNot Nothing Then
                dtSaleOrderDetail = dsReturn.Tables("tblSaleOrderDetail")
            End If
        Catch ex As Exception
            Dim sException As String = ex.Message

            ' A concurrency failure sets xIsLayawayConcurrency and reloads the product editing
            ' state before the user-facing message is thrown. Any other error is rethrown
            ' unchanged.
            If sException.Contains("Concurrency violation") Then
                Cursor = cSession.BusyMousePointer
                xIsLayawayConcurrency = True
                InitializeEditProduct()
                Cursor = cSession.NormalMousePointer
                Throw New Exception("This sale order has been updated by another user. The sale will be reloaded and any changes done by you will be lost.")
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the quantity box and the price, CB and average-cost buttons together.
    ''' Calling it with no argument enables them.
    ''' </summary>
    Private Sub ChangeFunctionButtonState(Optional ByVal bEnable As Boolean = True)
        txtEditQty.Enabled = bEnable
        btnApplyPrice.Enabled = bEnable
        btnApplyCB.Enabled = bEnable
        btnApplyAvgCost.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Sets the form title, default values and the visibility and enabled state of controls from
    ''' the sale mode, the site, user rights and the calling form.
    ''' </summary>
    Private Sub SetControlStatusOnLoad()
        Try
            Cursor = cSession.BusyMousePointer
            If bSaleReturn = True Then
                Text = GetResourceString("frmSaleReturnExchange_txt")
            Else
                Text = GetResourceString("frmSale_Text")
            End If
            If mbDisplaySaleOrder = False AndAlso mbLayawaySaleOrder = False Then
                ' New sales that are not displayed or retrieved layaways get the current time
                ' truncated to the minute, so 14:37:52 becomes 14:37:00.
                SaleOrderDate = New Date(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, DateTime.Now.Hour, DateTime.Now.Minute, 0)
                lblSalesPerson.Text = cSession.UserName
            End If
            If bSaleReturn = False Then
                CampignCodeList()
            Else
                cboCampaignCode.Visible = False
            End If
            pnlETopupVoucher.Visible = False
            ' Clearing CalritroOwner here means the owner type checks further down no longer match
            ' a consumer-return caller.
            If TypeOf CalritroOwner Is frmConsumerReturn Then
                tsbtnNext.Visible = False
                tsbtnPrevious.Visible = False
                CalritroOwner = Nothing
            End If
            Dim dsSiteDetail As DataSet = New DataSet
            dsSiteDetail.Merge(cSession.SiteList.Tables(0).Select("SiteID = " & cSession.LogedInSiteID))
            ' The site counts as virtual only when its bVirtualWareHouse value is present and
            ' True. A DBNull value is treated as not virtual.
            If dsSiteDetail.Tables(0).Rows.Count > 0 AndAlso (Not IsDBNull(dsSiteDetail.Tables(0).Rows(0).Item("bVirtualWareHouse"))) AndAlso dsSiteDetail.Tables(0).Rows(0).Item("bVirtualWareHouse") = True Then
                mbVirtualSite = True
                lblSupplierRepondStatus.Visible = True
                lblSupRes.Visible = True
                DeliveryMethodList()
            Else
                mbVirtualSite = False
                lblSupplierRepondStatus.Visible = False
                lblSupRes.Visible = False
            End If
            Dim bval As Boolean
            Dim bGPRights As Boolean = CheckUserRight(79, bval)
            pnlGP.Visible = bGPRights
            Dim bLeadImportRight = CheckUserRight(80, bval)
            ' The CB button is shown if the user holds either right 1009 or right 1012.
            If CheckUserRight(1009, bval) = True Then
                btnApplyCB.Visible = True
            Else
                If CheckUserRight(1012, bval) = True Then
                    btnApplyCB.Visible = True
                Else
                    btnApplyCB.Visible = False
                End If
            End If
            ShowHideAverageCostPanel()
            bAllowEditCostAtCostScreen = HasAverageCostEditRights()

            ' When the edit-sale-date setting is on, the date picker follows right 80. When it is
            ' off, the picker is always disabled.
            If bEditSaleDateSysSetting = True Then
                dtpSaleOrderDate.Enabled = bLeadImportRight
            Else
                dtpSaleOrderDate.Enabled = False
            End If
            If CheckUserRight(1055, bval) = True Then
                btnLayaway.Enabled = True
                btnRetrieveLayaway.Enabled = True
                btnLayaway1.Enabled = True
                btnReceiveLayaway.Enabled = True
            Else
                btnLayaway.Enabled = False
                btnRetrieveLayaway.Enabled = False
                btnLayaway1.Enabled = False
                btnReceiveLayaway.Enabled = False
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing _
                AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 Then
                If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) = True Then
                    If CheckUserRight(1149, False) Then
                    End If
                End If
            End If
            ' A sale opened from a customer call or a lead takes its customer from
            ' drCampaignCustomer and leaves the campaign combo editable.
            If TypeOf CalritroOwner Is frmCustomerCall Then
                tsbtnOpen.Enabled = False
                cboCampaignCode.Enabled = True

                If Not drCampaignCustomer Is Nothing Then
                    SaleCustomer = drCampaignCustomer
                End If
            End If

            If TypeOf CalritroOwner Is frmLeads Then
                tsbtnOpen.Enabled = False
                cboCampaignCode.Enabled = True

                If Not drCampaignCustomer Is Nothing Then
                    SaleCustomer = drCampaignCustomer
                End If
            End If
            ' Checked after the owner checks, so a preset campaign ID wins and locks the campaign
            ' combo even when a call or lead screen had enabled it.
            If iCampaignID > 0 Then
                tsbtnOpen.Enabled = False
                cboCampaignCode.Enabled = False
                If Not drCampaignCustomer Is Nothing Then
                    SaleCustomer = drCampaignCustomer
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Filters the shared trackable tables to the product and its class, then shows the trackable
    ''' search dialog. On OK it stores the chosen number in sTrackableNo and returns True. On cancel
    ''' the function ends without a return and yields False. The row filters stay on the
    ''' DefaultViews after the dialog closes.
    ''' </summary>
    Private Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String) As Boolean
        Try
            dtTrackableItem.DefaultView.RowFilter = "ProductID=" & iProductID
            dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
            Using dialog As New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, 0, "", Nothing)
            dialog.IsDirectRetailConnectionSale = bDirectRetailConnectionSale

            dialog.FulfillmentSiteID = iFullfilmentSiteID

            dialog.CalritroOwner = Me
            dialog.StartPosition = FormStartPosition.CenterParent
            If dialog.ShowDialog() = DialogResult.OK Then
                sTrackableNo = dialog.TrackableNumber
                dialog.Dispose()
                Return True

            End If
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds sale item rows for the given trackable IDs. If any ID already appears in
    ''' dtSaleOrderItem with a status other than 3, it returns False before changing anything. An
    ''' empty array returns True.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemIDs() As Integer, Optional ByVal bReturn As Boolean = False, Optional ByVal IsBuyBackProduct As Boolean = False) As Boolean
        Try
            Dim drRows() As DataRow
            Dim iTrackableItemID As Integer
            Dim drTrack As DataRow

            For Each iTrackableItemID In iTrackableItemIDs

                drRows = dtSaleOrderItem.Select("ItemStatusID<>3 and TrackableItemID=" & iTrackableItemID)
                If drRows.Length > 0 Then
                    Return False
                End If
            Next

            ' IDs missing from dtTrackableItem, and every ID when bFromConsumerReturn is set, are
            ' skipped silently while the result is still True. A duplicate ID within the array
            ' adds two rows, because the check above only looks at existing rows.
            For Each iTrackableItemID In iTrackableItemIDs

                drTrack = Nothing
                If dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID).Length > 0 Then
                    drTrack = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)(0)
                End If

                If Not drTrack Is Nothing Then
                    If bFromConsumerReturn = False Then
                        ' For a normal sale, the cached trackable row and the new item row both
                        ' get status 3. A buy-back leaves the cached row unchanged and gives the
                        ' item status 1 plus the cached site and location.
                        If Not IsBuyBackProduct Then
                            drTrack.Item("ItemStatusID") = 3
                        End If



                        Dim drSaleOrderItem As DataRow
                        drSaleOrderItem = dtSaleOrderItem.NewRow
                        With drSaleOrderItem
                            .Item("TrackableItemID") = drTrack.Item("TrackableItemID")
                            .Item("ProductID") = drTrack.Item("ProductID")
                            If Not IsBuyBackProduct Then
                                .Item("ItemStatusID") = 3
                            Else
                                .Item("ItemStatusID") = 1
                                .Item("SiteID") = drTrack.Item("SiteID")
                                .Item("LocationID") = drTrack.Item("LocationID")
                            End If

                        End With
                        dtSaleOrderItem.Rows.Add(drSaleOrderItem)
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the Price of the first current connection component row for the form's connection,
    ''' this product and DealItemID 1. Any failure, including no matching row or a null price, gives
    ''' zero.
    ''' </summary>
    Private Function GetDealPrice(ByVal ProductID As Integer) As Decimal
        Try
            Return CDec(dtConnectionComponent.Select("ConnectionID =" & miConnectionID & " and ProductID =" & ProductID & " and DealItemID=1", Nothing, DataViewRowState.CurrentRows)(0).Item("Price"))
        Catch ex As Exception
            Return Decimal.Zero
        End Try

    End Function
    ''' <summary>
    ''' Counts the sale items linked to the first detail row that matches the product, price,
    ''' connection flag and return flag. Only that first row is counted, and when no detail row
    ''' matches the result is 0.
    ''' </summary>
    Private Function GetTrackableQty(ByVal ProductID As Integer, ByVal dPrice As Decimal, Optional ByVal bReturn As Boolean = False) As Integer
        Try
            Dim dtRows() As DataRow
            Dim drSalesDetail() As DataRow
            If dtSaleOrderItem IsNot Nothing = True Then
                dtRows = dtSaleOrderDetail.Select("ProductID=" & ProductID & " and  SellingPrice=" & dPrice & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn)

                If dtRows.Length > 0 Then
                    drSalesDetail = dtSaleOrderItem.Select("SaleOrderDetailID=" & dtRows(0).Item("SaleOrderDetailID"))
                End If
                If drSalesDetail Is Nothing Then Return 0
                Return drSalesDetail.Length
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Gives the tax as price times rate over 100 with no rounding, so a price of 19.99 at a rate
    ''' of 20 gives 3.998.
    ''' </summary>
    Private Function CalculateTaxWithoutRounding(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Try
            Return ((dPrice * dRate) / 100)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads default copy counts from system settings 5 to 9 and ticks each print box whose count
    ''' is above zero. Labels and e-top-up vouchers default to 1, then the session values are
    ''' applied through SetPrintingOptions.
    ''' </summary>
    Private Sub SetDefautlNoofCopiesToPrint()
        Try
            txtNoOfReceipt.Text = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0)("Value")).ToString
            If CInt(txtNoOfReceipt.Text) > 0 Then
                chkPrintReceipt.Checked = True
            End If

            txtNoOfInvoice.Text = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            If CInt(txtNoOfInvoice.Text) > 0 Then
                chkPrintInvoice.Checked = True
            End If

            txtNoOfCashBackVoucher.Text = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
            If CInt(txtNoOfCashBackVoucher.Text) > 0 Then
                chkPrintCashBackVoucher.Checked = True
            End If

            txtNoOfInsuranceApp.Text = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8")(0)("Value"))
            If CInt(txtNoOfInsuranceApp.Text) > 0 Then
                chkPrintInsuranceApplication.Checked = True
            End If

            txtNoOfConnection.Text = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value"))
            If CInt(txtNoOfConnection.Text) > 0 Then
                chkPrintConnection.Checked = True
            End If

            txtNoOfLabels.Text = CInt(1)

            txtNoOfETopupVoucher.Text = CInt(1)

            SetPrintingOptions()

        Catch ex As Exception
            ' Errors are shown rather than rethrown. A failure part-way, such as a missing setting
            ' row, leaves the later counts and SetPrintingOptions not applied.
            MessageBox.Show(ex.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' Ticks the receipt box when setting 5 exists and the receipt count box holds a number above
    ''' zero. Text that is not a number makes CInt fail, and the box is unticked.
    ''' </summary>
    Private Sub ReceiptCheckBox()
        Try
            Dim NoOfReceipts As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5").Length > 0 Then
                NoOfReceipts = CInt(txtNoOfReceipt.Text)
            Else
                NoOfReceipts = 0
            End If
            If NoOfReceipts > 0 Then
                chkPrintReceipt.Checked = True
            Else
                chkPrintReceipt.Checked = False
            End If
        Catch ex As Exception
            chkPrintReceipt.Checked = False
        End Try
    End Sub

    ''' <summary>
    ''' Applies the session's stored count and checkbox state to each print option. It also sets
    ''' bLoadCompleted, which switches off the load-time ticking rule in SetPrintingOptionsData on
    ''' later calls.
    ''' </summary>
    Private Sub SetPrintingOptions()
        'Set printing options

        Try
            SetPrintingOptionsData(txtNoOfInvoice, chkPrintInvoice, cSession.sNoOfInvoices, cSession.bNoOfInvoices)

            SetPrintingOptionsData(txtNoOfCashBackVoucher, chkPrintCashBackVoucher, cSession.sNoOfCashBackVouche, cSession.bNoOfCashBackVouche)

            SetPrintingOptionsData(txtNoOfInsuranceApp, chkPrintInsuranceApplication, cSession.sNoOfInsuranceApp, cSession.bNoOfInsuranceApp)

            SetPrintingOptionsData(txtNoOfConnection, chkPrintConnection, cSession.sNoOfConnection, cSession.bNoOfConnection)

            SetPrintingOptionsData(txtNoOfReceipt, chkPrintReceipt, cSession.sNoOfReciepts, cSession.bNoOfReciepts)

            SetPrintingOptionsData(txtNoOfETopupVoucher, chkETopupVoucher, cSession.sNoOfTopUpVoucher, cSession.bNoOfTopUpVoucher)

            ' The email-invoice choice is taken from the session only when a customer reference is
            ' entered. Otherwise the box keeps its current state.
            If txtCustomerRef.Text <> "" Then
                chkPrintEmailInvoice.Checked = cSession.bEmailInvoice
            End If
            bLoadCompleted = True
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Function to set the control properties according to the given parameters
    ''' </summary>
    ''' <param name="txtBox">Text box reference</param>
    ''' <param name="chkBox">Check box reference</param>
    ''' <param name="sharedVal">Shared value</param>
    ''' <param name="shareChkStatus">Shared boolean value</param>
    ''' <remarks></remarks>
    Private Sub SetPrintingOptionsData(ByRef txtBox As TextBox, ByRef chkBox As CheckBox, ByVal sharedVal As String, ByVal shareChkStatus As Boolean)
        ' A non-empty session value replaces the box text, and the checkbox always takes the
        ' session status first.
        If sharedVal <> "" AndAlso sharedVal <> txtBox.Text Then
            txtBox.Text = sharedVal
        End If
        chkBox.Checked = shareChkStatus

        Dim bnewVal As Boolean = False
        Dim qty As Integer = bnewVal
        ' Unparsable text leaves qty at 0. Any non-zero count, negative ones included, makes
        ' bnewVal True.
        Integer.TryParse(txtBox.Text, qty)
        bnewVal = qty
        ' The text can only differ from sharedVal when sharedVal is empty. So during load, with no
        ' session value and a box count of 2, the box is ticked even if the session status was
        ' False.
        If bnewVal = True AndAlso bLoadCompleted = False AndAlso sharedVal <> txtBox.Text Then
            chkBox.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the campaign combo with active campaigns (status 2) and puts a blank entry with ID 0
    ''' first. It uses the session's cached list, and refetches from the web service when a preset
    ''' campaign is missing from that cache.
    ''' </summary>
    Private Sub CampignCodeList()
        Try

            Dim dsCampaignCode As New DataSet
            Dim drRow As DataRow
            dtActiveCampaigns = New DataTable
            dtAllCampaigns = New DataTable

            dsCampaignCode = cSession.CampaignList


            If iCampaignID > 0 AndAlso cSession.CampaignList.Tables("tblCampaignCode").Select("CampaignCodeID =" & iCampaignID).Length = 0 Then
                dsCampaignCode = oWS.CampaignCodeList(0, cSession.DealerCode)
            End If

            If Not dsCampaignCode Is Nothing AndAlso Not dsCampaignCode.Tables("tblCampaignCode") Is Nothing Then
                dtAllCampaigns = dsCampaignCode.Tables("tblCampaignCode")

                ' Clone copies only the schema. Active rows are then copied value by value, so
                ' dtActiveCampaigns can take the blank row without touching dtAllCampaigns.
                dtActiveCampaigns = dtAllCampaigns.Clone

                Dim drCampaign() As DataRow = dtAllCampaigns.Select("CampaignStatusID =" & 2, Nothing, DataViewRowState.CurrentRows)

                For i As Integer = 0 To drCampaign.Length - 1 Step 1

                    Dim drOriginalCampaign As DataRow = drCampaign(i)
                    Dim drNewCampaign As DataRow = dtActiveCampaigns.NewRow
                    drNewCampaign.ItemArray = drOriginalCampaign.ItemArray
                    dtActiveCampaigns.Rows.Add(drNewCampaign)

                Next
                drRow = dtActiveCampaigns.NewRow
                dtActiveCampaigns.Rows.InsertAt(drRow, 0)
                drRow("CampaignCodeID") = 0
                drRow("Name") = ""
                With cboCampaignCode
                    .DataSource = dtActiveCampaigns
                    .DisplayMember = "Name"
                    .ValueMember = "CampaignCodeID"
                    .SelectedValue = 0
                End With
                If iCampaignID > 0 Then
                    ' The preset campaign is searched in the full list, not only the active one,
                    ' before it is selected.
                    Dim drCampanignCode() As DataRow = dsCampaignCode.Tables(0).Select("CampaignCodeID =" & iCampaignID)
                    If Not drCampanignCode Is Nothing AndAlso drCampanignCode.Length > 0 Then
                        cboCampaignCode.SelectedValue = iCampaignID
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Reads margin, system settings, user rights and channel flags into form fields. It also
    ''' points the form's product, barcode, trackable, tracking-class and inventory tables at the
    ''' session cache.
    ''' </summary>
    Private Sub SetVariableValuesOnLoad()
        Try
            Dim dsTemp As DataSet
            Dim drChannel() As DataRow
            Dim drChannel01() As DataRow

            drChannel01 = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID = 1")

            If drChannel01.Length <> 0 Then
                ' The minimum margin comes from the active channel 1 of the site. A null value or
                ' no such channel gives 0.
                mdMinimumMargin = CDec(IIf(IsDBNull(drChannel01(0)("MinimumMargin")), 0, drChannel01(0)("MinimumMargin")))
            Else
                mdMinimumMargin = 0.0
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0 Then
                bEditSaleDateSysSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value")
            End If

            dsTemp = cSession.CountryList
            If dsTemp IsNot Nothing AndAlso dsTemp.Tables IsNot Nothing AndAlso dsTemp.Tables.Count > 0 Then
                mdtCountry = dsTemp.Tables(0)
            End If

            ' These are references to the cache's own tables, so status changes made by
            ' AddTrackableItem and the row filters set by ShowTrackableItemScreen act on the
            ' session cache itself.
            dtProduct = cSession.dsCache.Tables("tblProduct")
            dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            dtInventory = cSession.dsCache.Tables("tblInventory")

            Dim bval As Boolean
            bAllowViewProofs = CheckUserRight(1046, bval)
            dsTemp = cSession.ChannelList

            ' If channel 1 is absent, bOrderValidationRequire keeps its earlier value.
            drChannel = dsTemp.Tables(0).Select("ChannelID=1")
            If drChannel.Length > 0 Then
                If drChannel(0)("bOrderValidationRequire") = True Then
                    bOrderValidationRequire = True
                Else
                    bOrderValidationRequire = False
                End If
            End If

            ' When supplier rows exist, the first row with integration type 1 supplies
            ' externalSupplierID. If rows exist but none has that type, the index fails and the
            ' error is rethrown.
            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                externalSupplierID = Convert.ToInt32(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("ExternalSupplierID"))
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
