' Builds a cashback redemption invoice for the current sale and prepares the form when an existing
' layaway sale order is opened. CreateCashbackInvoice reads the sale order header and detail
' tables held by the form, plus the invoice changes already returned by the service. It writes a
' one-line invoice into clones of the form's invoice tables and saves it through oWS, keeping the
' service's reply in dsChanges. Setting LayawaySaleOrderID stores the order ID and display flags,
' loads the order through ListSale and prepares the connection wizard. LoadDetailForLayawaySale
' then loads settings, cached lists, grid handlers and panels for that order. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

#Region "Imports"
Imports Calritro.View.Common
Imports Calritro.Transaction
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Commission
Imports Calritro.PDFGenarator
Imports Calritro.Model
Imports Calritro.View.StaffCommission
#End Region


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Constants"


#End Region

#Region "Create Cashback Credit Note - Cheetah 26556"

    ''' <summary>
    ''' Creates and saves one invoice whose single line is the cashback product, priced at the
    ''' cashback redemption summed over the sale's products, and returns True once the save call
    ''' returns. It returns False when the contact name is missing or the summed redemption is zero.
    ''' A sale return, or a sale order with no redemption discount or no detail rows, falls through
    ''' to the Boolean default of False. Exceptions are rethrown to the caller.
    ''' </summary>
    Private Function CreateCashbackInvoice(Optional bPrintCreditNote As Boolean = False, Optional dsInvoice As DataSet = Nothing) As Boolean

        Dim dInvoiceTaxRate As Decimal
        Dim dInvoiceTax As Decimal = 0
        Dim dInvoiceTotal As Decimal = 0
        Dim dTotalCashbackRedemption As Decimal = 0
        Dim drCashbackProduct As DataRow()


        Try
            If Not bSaleReturn Then
                ' The header's TotalCashBackRedemptionDiscount only gates whether an invoice is
                ' built at all, with DBNull treated as 0. The amount actually invoiced is
                ' recomputed per product below.
                If (Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso IIf(IsDBNull(dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount")), 0, dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount")) > 0 AndAlso Not dtSaleOrderDetail Is Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0) Then
                    ' Clone copies only the schema of the form's invoice tables, so the new
                    ' invoice is built apart from the rows the form already holds.
                    Dim dtSaleOrdreInvoice As DataTable = dtInvoice.Clone()
                    Dim dtSaleOrderInvoiceDetail As DataTable = dtInvoiceDetail.Clone()
                    dtSaleOrdreInvoice.Rows.Clear()
                    dtSaleOrderInvoiceDetail.Rows.Clear()
                    ' AcceptChanges on the empty tables makes every row added afterwards carry the
                    ' Added state, which is what GetChanges picks up before the save.
                    dtSaleOrdreInvoice.AcceptChanges()
                    dtSaleOrderInvoiceDetail.AcceptChanges()

                    Dim drSaleOrdreInvoice As DataRow = dtSaleOrdreInvoice.NewRow()
                    drSaleOrdreInvoice("InvoiceReference") = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)
                    ' The invoice keeps the sale order's calendar date but takes the current time
                    ' of day. It is formatted as dd/MMM/yyyy followed by the short time before
                    ' addTimeFormat converts it.
                    drSaleOrdreInvoice("InvoiceDate") = addTimeFormat(Format(dtSaleOrder.Rows(0)("Saledate").Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)
                    drSaleOrdreInvoice("SiteID") = cSession.LogedInSiteID
                    drSaleOrdreInvoice("SaleOrderID") = iSaleOrderID
                    drSaleOrdreInvoice("CustomerID") = dtSaleOrder.Rows(0)("CustomerID")

                    ' An address ID stored as 0 is written as DBNull, so the invoice gets no
                    ' address reference rather than a reference to ID 0.
                    If IsNumeric(dtSaleOrder.Rows(0)("InvoiceAddressID")) AndAlso dtSaleOrder.Rows(0)("InvoiceAddressID") = 0 Then
                        drSaleOrdreInvoice("InvoiceAddressID") = DBNull.Value
                    Else
                        drSaleOrdreInvoice("InvoiceAddressID") = dtSaleOrder.Rows(0)("InvoiceAddressID")
                    End If

                    drSaleOrdreInvoice("InvoiceAddress") = dtSaleOrder.Rows(0)("InvoiceAddress")

                    If IsNumeric(dtSaleOrder.Rows(0)("DeliveryAddressID")) AndAlso dtSaleOrder.Rows(0)("DeliveryAddressID") = 0 Then
                        drSaleOrdreInvoice("DeliveryAddressID") = DBNull.Value
                    Else
                        drSaleOrdreInvoice("DeliveryAddressID") = dtSaleOrder.Rows(0)("DeliveryAddressID")
                    End If

                    ' The logged-in user's full name is the invoice contact. Without it the method
                    ' returns False before anything is saved.
                    Dim strContactPerson As String
                    strContactPerson = cSession.UserFullName
                    If strContactPerson Is Nothing Then Return False
                    drSaleOrdreInvoice("ContactPerson") = strContactPerson

                    Dim dInvoiceCreditTaxRate As Decimal = 0
                    Dim dInvoiceTaxCredit As Decimal = 0
                    Dim dInvoiceTotalCredit As Decimal = 0

                    ' The tax rate and the product used on the invoice line come from the first
                    ' product whose class is the first class matched here. A null taxrate counts
                    ' as 0%. drCashbackProduct(0) is read again when the line is filled, so a
                    ' matching product must exist.
                    Dim drProductClassType As DataRow() = cSession.dsCache.Tables("tblProductClass").Select("ProducttypeID = 18") '''Physical kit
                    If drProductClassType.Length > 0 Then
                        drCashbackProduct = dtProduct.Select("ProductClassID = " & drProductClassType(0)("ProductClassID"))
                        If drCashbackProduct.Length > 0 Then
                            drCashbackProduct = dtProduct.Select("ProductClassID = " & drProductClassType(0)("ProductClassID"))
                            If drCashbackProduct.Length > 0 Then
                                dInvoiceTaxRate = IIf(IsDBNull(drCashbackProduct(0)("taxrate")), 0, drCashbackProduct(0)("taxrate"))
                            End If
                        End If
                    End If

                    drSaleOrdreInvoice("Note") = dtSaleOrder.Rows(0)("Note").ToString
                    drSaleOrdreInvoice("CurrencyID") = dtSaleOrder.Rows(0)("CurrencyID")
                    drSaleOrdreInvoice("InvoiceDiscount") = 0
                    drSaleOrdreInvoice("InvoiceTax") = 0
                    drSaleOrdreInvoice("InvoiceAmount") = 0
                    drSaleOrdreInvoice("InvoiceTotal") = 0
                    drSaleOrdreInvoice("PaidAmount") = 0

                    drSaleOrdreInvoice("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    Dim iInvoiceStatus As Integer
                    If CheckCompleteInvoiceWithourPrint() Then iInvoiceStatus = 2 Else iInvoiceStatus = 2
                    drSaleOrdreInvoice("InvoiceStatusID") = iInvoiceStatus
                    drSaleOrdreInvoice("ChannelID") = 1
                    drSaleOrdreInvoice("InvoiceID") = DBNull.Value
                    drSaleOrdreInvoice("bCashBackRedemptionInvoice") = 1
                    drSaleOrdreInvoice("bKitFund") = DBNull.Value
                    drSaleOrdreInvoice("bCreateKitFundPaymentAllocation") = True

                    dtSaleOrdreInvoice.Rows.Add(drSaleOrdreInvoice)
                    ' Builds a filter listing every current detail row's product, e.g. products 5,
                    ' 7 and 9 give "ProductID IN (5,7,9)". The index check keeps a comma off the
                    ' last entry.
                    Dim strWhereClause As String = "ProductID IN ("
                    Dim iCount As Integer = 0
                    For Each drSaleOrderDtlProduct As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        strWhereClause += CStr(drSaleOrderDtlProduct("ProductID").ToString())
                        If iCount < dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length - 1 Then strWhereClause += ","
                        iCount = iCount + 1
                    Next
                    strWhereClause += ")"

                    ' Only one detail row is created, before the loop, so every product's
                    ' redemption collapses into a single invoice line.
                    Dim drSaleOrderInvoiceDtlCashback As DataRow = dtSaleOrderInvoiceDetail.NewRow()
                    For Each drSaleOrderDtl As DataRow In dtSaleOrderDetail.Select(strWhereClause, Nothing, DataViewRowState.CurrentRows)
                        If Not dsInvoiceChanges Is Nothing AndAlso Not dsInvoiceChanges.Tables("tblInvoiceDetail") Is Nothing Then
                            If dsInvoiceChanges.Tables("tblInvoiceDetail").Rows.Count > 0 Then
                                ' Each product's quantity is taken from the first tblInvoiceDetail
                                ' row of dsInvoiceChanges with the same ProductID. A product with
                                ' no such row makes the (0) index throw. Nothing is added when
                                ' dsInvoiceChanges or its detail table is absent or empty.
                                Dim drInvoiceDetailChange As DataRow = dsInvoiceChanges.Tables("tblInvoiceDetail").Select("ProductID=" & CInt(drSaleOrderDtl("ProductID")))(0)
                                ' Adds the unit redemption discount times the absolute invoiced
                                ' quantity, so negative quantities still add positively. For
                                ' example, 10 × |−2| plus 5 × 1 gives 25. DBNull discount or
                                ' quantity counts as 0, as does the still-empty Total of the new
                                ' line.
                                dTotalCashbackRedemption = dTotalCashbackRedemption + (IIf(IsDBNull(drSaleOrderDtl("UnitCashBackRedemptionDiscount")), 0, drSaleOrderDtl("UnitCashBackRedemptionDiscount")) _
                                * Math.Abs(IIf(IsDBNull(drInvoiceDetailChange("Quantity")), 0, drInvoiceDetailChange("Quantity"))) + IIf(IsDBNull(drSaleOrderInvoiceDtlCashback("Total")), 0, drSaleOrderInvoiceDtlCashback("Total")))
                            End If
                        End If

                    Next

                    ' With nothing to redeem, no invoice is written and no service call is made.
                    If dTotalCashbackRedemption = 0 Then Return False
                    ' Tax is rounded half away from zero to two places. For example, 25 at 20%
                    ' gives 5.00, so Total is 30.00, while 10.25 at 15% gives 1.5375, which rounds
                    ' to 1.54.
                    dInvoiceTax = Math.Round((dTotalCashbackRedemption * dInvoiceTaxRate) / 100, 2, MidpointRounding.AwayFromZero)
                    drSaleOrderInvoiceDtlCashback("Tax") = dInvoiceTax
                    drSaleOrderInvoiceDtlCashback("Total") = dTotalCashbackRedemption + dInvoiceTax
                    drSaleOrderInvoiceDtlCashback("SaleOrderDetailID") = DBNull.Value
                    drSaleOrderInvoiceDtlCashback("ProductID") = drCashbackProduct(0)("ProductID")
                    drSaleOrderInvoiceDtlCashback("ProductCode") = drCashbackProduct(0)("ProductCode")
                    drSaleOrderInvoiceDtlCashback("ProductDescription") = drCashbackProduct(0)("Name")
                    ' Price carries the whole redemption and quantity stays 1, so Price × Quantity
                    ' equals the net amount of the line.
                    drSaleOrderInvoiceDtlCashback("Quantity") = 1 '' Save in SO qty 1 - to satisfy qty business any (no of kits) * (no of tariff) = no of CB
                    drSaleOrderInvoiceDtlCashback("Price") = dTotalCashbackRedemption
                    drSaleOrderInvoiceDtlCashback("Discount") = 0
                    drSaleOrderInvoiceDtlCashback("RestockingFee") = 0
                    drSaleOrderInvoiceDtlCashback("AverageCost") = DBNull.Value
                    drSaleOrderInvoiceDtlCashback("ActualCost") = DBNull.Value
                    dtSaleOrderInvoiceDetail.Rows.Add(drSaleOrderInvoiceDtlCashback)

                    drSaleOrdreInvoice("InvoiceTypeID") = 1
                    '' Refer Function : CalculateInvoiceTotals(dsInvoice)
                    For Each drInvoiceDtl As DataRow In dtSaleOrderInvoiceDetail.Rows
                        ' Sums the detail lines into the header, rounding each to two places
                        ' first. With the single cashback line, InvoiceAmount equals the summed
                        ' redemption, InvoiceTax equals the line tax and InvoiceTotal equals their
                        ' sum.
                        drSaleOrdreInvoice("InvoiceAmount") = Math.Round(CDec(drInvoiceDtl("Price")) * CDec(drInvoiceDtl("Quantity")), 2, MidpointRounding.AwayFromZero) + drSaleOrdreInvoice("InvoiceAmount")
                        drSaleOrdreInvoice("InvoiceTotal") = Math.Round(drInvoiceDtl("Total"), 2, MidpointRounding.AwayFromZero) + drSaleOrdreInvoice("InvoiceTotal")
                        drSaleOrdreInvoice("InvoiceTax") = Math.Round(drInvoiceDtl("Tax"), 2, MidpointRounding.AwayFromZero) + drSaleOrdreInvoice("InvoiceTax")
                    Next

                    Dim dsNewRecords As DataSet = New DataSet

                    ' Both tables' added rows are merged into one DataSet so the header and its
                    ' line are sent in a single InvoiceSave call.
                    dsNewRecords.Merge(dtSaleOrdreInvoice.GetChanges())
                    dsNewRecords.Merge(dtSaleOrderInvoiceDetail.GetChanges())
                    dsChanges = oWS.InvoiceSave(dsNewRecords, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
                    Return True


                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads system setting 38 as a Boolean. A missing settings table, a missing setting row or a
    ''' DBNull value all give True. Any exception, such as a value CBool cannot convert, shows a
    ''' message box and gives False.
    ''' </summary>
    Private Function CheckCompleteInvoiceWithourPrint() As Boolean
        Try
            Dim mbMethod As Boolean = False
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38").Length > 0 Then
                mbMethod = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value")))
            Else
                mbMethod = True
            End If
            Return mbMethod
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

#End Region ''' End Create Cashback Credit Note

#Region "New Sale Form Scenarios"

    ''' <summary>
    ''' Prepares the form for an already loaded layaway sale order. It refreshes settings and cached
    ''' lookup lists, wires the detail grid's change handler and opens the connection wizard when
    ''' flags ask for it. It also sets up panels for repair orders or normal sales and stamps the
    ''' order's rows before the trackable items are merged into the cache. Errors are shown in a
    ''' message box, and the cursor is restored in every case.
    ''' </summary>
    Private Sub LoadDetailForLayawaySale()
        Try

            ' Service URLs for inventory and network configuration are set before any oWS call
            ' below.
            Common.SetAPIServiceURL(APIServices.Inventory)
            Common.SetAPIServiceURL(APIServices.Networkconfig)

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072").Length > 0 Then
                bAllowRetailKitFundSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072")(0)("Value")
            End If

            ' MVNO_NETWORK_ID is reset to 0 when the e-business process is absent. When the
            ' process row exists but has no NetworkID column, the value is left unchanged.
            Dim drMVNOProcess As DataRow() = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID =" & MVNO_EBUSINESS_PROCESS_ID)
            If drMVNOProcess.Count > 0 Then
                If drMVNOProcess(0).Table.Columns.Contains("NetworkID") Then
                    MVNO_NETWORK_ID = CInt(drMVNOProcess(0)("NetworkID"))
                End If
            Else
                MVNO_NETWORK_ID = 0
            End If

            FormatAndPopulatePromotions()
            If WelcomeLetterEnabled Then
                EnableWelcomeLetter(True)
            Else
                EnableWelcomeLetter(False)
            End If
            LoadEmailingSettings()
            TranslateNaviBars(Me)
            Call Load()

            SetWelcomeLetterGrid()


            If Not bFromConsumerReturn Then
                ' PriceWithVAT is added only when missing, because adding a column whose name
                ' already exists would throw.
                If Not dtSaleOrderDetail.Columns.Contains("PriceWithVAT") Then
                    Dim dcPriceWithVAT As New DataColumn
                    dcPriceWithVAT.ColumnName = "PriceWithVAT"
                    dcPriceWithVAT.DataType = Type.GetType("System.Decimal")

                    dtSaleOrderDetail.Columns.Add(dcPriceWithVAT)

                End If
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If

            If Not dtSaleOrderDetail Is Nothing Then
                ' Removing before adding leaves exactly one subscription even when the handler was
                ' already attached above, so each column change runs SaleOrderDetail_ColChange
                ' once.
                RemoveHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If


            ' The category list is fetched from the service only when the session cache lacks it,
            ' and is then merged into the cache for later forms.
            If cSession.ProductCategoryList.Tables("tblProductCategory") Is Nothing Then
                dtProductCategoryCBPT = oWS.ProductCategoryList(0, cSession.DealerCode).Tables("tblProductCategory")

                If Not cSession.ProductCategoryList Is Nothing Then
                    cSession.ProductCategoryList.Merge(dtProductCategoryCBPT)
                End If
            Else
                dtProductCategoryCBPT = cSession.ProductCategoryList.Tables("tblProductCategory")
            End If

            If cSession.PaymentMethod.Tables("tblPaymentTerms") Is Nothing Then
                dtPaymentTerm = oWS.PaymentTermList(cSession.LogedInCountryID, 1, cSession.DealerCode).Tables("tblPaymentTerms")
                If Not cSession.PaymentMethod Is Nothing Then
                    cSession.PaymentMethod.Merge(dtPaymentTerm)
                End If
            Else
                dtPaymentTerm = cSession.PaymentMethod.Tables("tblPaymentTerms").Copy()
            End If
            Dim drNew As DataRow

            ' A blank row is placed first in the payment term list. When the table came from
            ' cSession, this row goes into a copy, not the cached table.
            drNew = dtPaymentTerm.NewRow
            dtPaymentTerm.Rows.InsertAt(drNew, 0)

            ' The two calls use different ShowConnectionWizardScreen overloads. Which one runs
            ' depends on whether the sale was opened from the grids.
            If bShwConnectionWizard = 1 And isFromGrids = False Then
                ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, False)
            ElseIf bShwConnectionWizard = 1 And isFromGrids = True Then
                ShowConnectionWizardScreen(True, iConnDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, dTariffNonStaffCommission, iSelectedProductIDss, dHandsetCommission, dHandsetPrice, iTrackableItemIDss, Nothing, False, Nothing)
            End If
            If isFromUpgradeEligibility Then
                ShowConnectionWizardAfterUpgradeEligibility(dtUpgEligibility)
            End If
            If isFrmNetworkSelection Then
                OnConnectionWizardClicked()
            End If
            Dim clr As Color
            clr = System.Drawing.Color.FromArgb(216, 234, 246)
            dgvProducts.BackgroundColor = clr

            ' The staff commission link is shown and enabled only when setting 118 is true and the
            ' user holds right 1149. Otherwise it is hidden and disabled.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) AndAlso CheckUserRight(1149, False, False) Then
                lnkStaffCommission.Visible = True
                lnkStaffCommission.Enabled = True
            Else
                lnkStaffCommission.Visible = False
                lnkStaffCommission.Enabled = False
            End If

            SetDefautlNoofCopiesToPrint()
            pnlETopupVoucher.Visible = False

            ' Repair orders lose the quick link, deal and layaway bands and open on the notes
            ' band. Other sales keep those panels, and they lose delivery options unless the site
            ' is virtual.
            If Not IsFromRepairOrder Then
                If Not mbVirtualSite Then
                    nbarAdvanced.RemoveBand(nvbndDeliveryOptions)
                End If

                pnlProduct.Focus()
                txtProductScan.Focus()

                SetQuickLinksOnLoad()
                SetHotDealsOnLoad()
                ShowHideQuickLinkAndDealPanels()
            Else
                pnlLabel.Visible = True
                ' mbLoading is raised only while DeliveryMethodList fills its list.
                mbLoading = True
                DeliveryMethodList()
                mbLoading = False
                nbarAdvanced.RemoveBand(nvbndQuickLinks)
                nbarAdvanced.RemoveBand(nvbndDeals)
                nbarAdvanced.RemoveBand(nvbndLayaway)
                nvbndNotes.Show()
                nbarAdvanced.SetActiveBand(nvbndNotes)

                ToolTipForControls.SetToolTip(lblGP, "Commission not included")
            End If
            If bEEAutoLoadEEConnectionVizard Then
                AutoLaodEECobnectionWizard()
            End If

            If Not mbDisplaySaleOrder Then
                If dtInventory IsNot Nothing Then
                    ' Clone copies only the inventory table's schema, giving an empty table with
                    ' the same columns.
                    dtInventoryClone = dtInventory.Clone()
                End If

            End If


            ' CurrentRows leaves out deleted rows. Writing UpdatedDate to an unchanged row moves
            ' it to the Modified state, so these rows appear in later change sets. The same
            ' stamping is repeated for connections and connection components.
            If Not dtSaleOrderDetail Is Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0 Then
                Dim drList() As DataRow
                drList = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drList.Length - 1
                    Dim dr As DataRow
                    dr = drList(i)
                    dr("UpdatedDate") = DateTime.Now
                Next
            End If

            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim drList() As DataRow
                drList = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drList.Length - 1
                    Dim dr As DataRow
                    dr = drList(i)
                    dr("UpdatedDate") = DateTime.Now
                Next
            End If

            If Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Rows.Count > 0 Then
                Dim drList() As DataRow
                drList = dtConnectionComponent.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drList.Length - 1
                    Dim dr As DataRow
                    dr = drList(i)
                    dr("UpdatedDate") = DateTime.Now
                Next
            End If

            Dim dsExist As DataSet

            ' Loads the trackable items linked to this sale order, marks them with status 3 and
            ' merges them into the session cache. dtTrackableItem then points at that cached
            ' table.
            dsExist = oWS.TrackableItemList(0, 0, 0, 0, iSaleOrderID, False, cSession.DealerCode)
            If Not dsExist Is Nothing AndAlso Not dsExist.Tables Is Nothing Then
                Dim drList() As DataRow
                drList = dsExist.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drList.Length - 1
                    Dim dr As DataRow
                    dr = drList(i)
                    dr("ItemStatusID") = 3                  ''At The Moment Commenct here in order to Display Items which are sold.
                Next
                cSession.dsCache.Tables("tblTrackableItem").Merge(dsExist.Tables(0))            ''While Merging first must be empty.
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            End If

            If Not dtSaleOrderItem Is Nothing AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                Dim drList() As DataRow
                drList = dtSaleOrderItem.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drList.Length - 1
                    Dim dr As DataRow
                    dr = drList(i)
                    dr("ItemStatusID") = 3                  ''At The Moment Commenct here in order to Display Items which are sold.
                Next
            End If

            dgvProducts.Refresh()
            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Runs on success and on error, so the normal pointer always returns even when a step
            ' above fails.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


    ''' <summary>
    ''' Assigning an ID opens that sale order. The ID is stored before ListSale loads it, and edit
    ''' controls are prepared only when the order is not opened for display. A completed or
    ''' cancelled order is then switched to display mode, after the edit setup has already run. The
    ''' fulfillment site combo is set last from xLayawayFulfillmentSiteId.
    ''' </summary>
    Public WriteOnly Property LayawaySaleOrderID(ByVal bDisplaySaleOrder As Boolean, ByVal bLayAwaySaleOpen As Boolean) As Integer
        Set(ByVal Value As Integer)
            bNewSale = False
            iSaleOrderID = Value
            mbDisplaySaleOrder = bDisplaySaleOrder
            mbLayawaySaleOrder = bLayAwaySaleOpen
            ListSale(iSaleOrderID)
            If Not bDisplaySaleOrder Then
                Call SetUpDownButtons()
                SetDisplaySaleOrderControls()
                InitializeEditProduct()
            End If
            PrepareConnectionsForConnectionWizard()

            If IsCompletedSaleOreder() Or IsCancelledSale() Then
                mbDisplaySaleOrder = True
            End If
            cboFulfillmentSite.SelectedValue = xLayawayFulfillmentSiteId
        End Set
    End Property

#End Region


End Class
