' Keeps one sale order in the tables of the shared data set ds and drives the detail grid, totals
' and status panels from them. NewSaleOrder clones an empty schema and adds a single order row
' with ID -1, while OpenSaleOrder fetches an existing order from the web service. Both call
' SetOrderTables, which points every dt field at ds and rebinds the grid through dvSOD. Products
' picked elsewhere arrive through SelectedProducts as detail lines with negative IDs, and
' setScreenForProducts then recomputes the buttons, the total and the gross profit. Several steps
' return at once while the detail table is Nothing, so one of the two open steps has to run before
' lines are added or totals are read.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The sale order screen that the channel sale forms build on (frmSaleB2B, frmSaleCallCentre,
''' frmSaleDistribution, frmSaleExternalCallCentre, frmSaleInternet, frmSaleReturnForChannel,
''' frmFulfilmentOrderDetails). It holds the order's tables, the heading, detail grid, summary and
''' action panels, and the shared steps: opening and clearing an order, totals and GP, button and
''' status states, the stock site of the channel and the customer of the order. The derived form
''' decides the channel (miSaleOrderChannel) and drives these steps from its Load and buttons.
''' </summary>
Partial Public Class frmSaleBase

#Region "Order data"
    ' The order's tables; OpenSaleOrder and NewSaleOrder point them at the tables of ds.
    Protected Friend dtSaleOrder As DataTable
    ''' <summary>
    ''' Snapshot made by OpenSaleOrder with Copy, so later edits to the order row do not reach it.
    ''' </summary>
    Protected Friend dtSaleOrderCopy As DataTable
    Protected Friend dtSaleOrderDetail As DataTable
    Protected Friend dtSaleOrderDetailsTemp As DataTable
    Protected Friend dtSaleOrderItem As DataTable
    Protected Friend dtConnection As DataTable
    Protected Friend dtConnectionComponent As DataTable
    Protected Friend dtConnectionComponentCommission As DataTable
    Protected Friend dtConnectionComponentCashBack As DataTable
    Protected Friend dtInsurance As DataTable
    Protected Friend dtProof As DataTable
    Protected Friend dtProofConnection As DataTable
    Protected Friend dtProofCustomer As DataTable
    Protected Friend dtCreditCheck As DataTable
    ''' <summary>
    ''' Filled from ds by SetOrderTables, or replaced by a copy of the handed table in
    ''' RefreshAfterCv2AvsCheck when ds has no such table.
    ''' </summary>
    Protected Friend dtCv2AvsCheckResult As DataTable
    ''' <summary>
    ''' The audit pair comes from ds when it has them, otherwise from copies of the blank tables in
    ''' cSession.BlankData.
    ''' </summary>
    Protected Friend dtInventoryAudit As DataTable
    Protected Friend dtInventoryAuditDetail As DataTable
    Protected Friend dtInventoryContainer As DataTable
    Protected Friend dtTpointSuppilers As DataTable
    Protected Friend dsTempCurrentData As DataSet
    Protected Friend dsCustomerDetail As DataSet
    ''' <summary>
    ''' Default view of the detail table bound to the grid; its Count decides whether the line
    ''' buttons can be enabled.
    ''' </summary>
    Protected Friend dvSOD As DataView

    ' Cached lookups (cSession.dsCache).
    Protected Friend dtProduct As DataTable
    Protected Friend dtProductBarcode As DataTable
    Protected Friend dtProductClass As DataTable
    Protected Friend dtProductClassTracking As DataTable
    Protected Friend dtProductPrice As DataTable
    Protected Friend dtTrackableItem As DataTable
    Protected Friend dtInventory As DataTable
    ''' <summary>
    ''' Empty table with the inventory schema, cloned in SetOrderTables whenever the inventory cache
    ''' is present.
    ''' </summary>
    Protected Friend dtInventoryClone As DataTable

    ' State of the order and of the channel.
    Protected Friend miSaleOrderID As Integer
    Protected Friend miSaleStatusID As Integer
    Protected Friend miSaleOrderChannel As Integer
    ''' <summary>
    ''' Used as the order row's SiteID in NewSaleOrder and as the site RefreshInventoryDetails reads
    ''' when bStockSite is set; 0 means the logged-in site.
    ''' </summary>
    Protected Friend miStcockSiteID As Integer
    Protected Friend miApprovalForSaleOrderID As Integer
    Protected Friend miCheckCreditTerms As Integer
    Protected Friend iCustomerID As Integer
    Protected Friend iSalePersonID As Integer
    Protected Friend iFulfillemntSiteID As Integer
    ''' <summary>
    ''' A value of 0 turns the over-limit warning in CalculateGP off.
    ''' </summary>
    Protected Friend mdSaleLimit As Decimal
    ''' <summary>
    ''' Percentage of price plus commission below which CalculateGP shows the GP in red.
    ''' </summary>
    Protected Friend mdMinimumMargin As Decimal
    Protected Friend mbIsCv2AvsMandetory As Boolean
    Protected Friend mbConnectionProofMandatory As Boolean
    Protected Friend mbEdit As Boolean
    ''' <summary>
    ''' With an order row already handed in, OpenSaleOrder shows those tables and skips the server.
    ''' </summary>
    Protected Friend mbLoadingOnly As Boolean
    Protected Friend mbForNewSale As Boolean
    ''' <summary>
    ''' Disables scanning and browsing in ChangeButtonState whatever the other flags are.
    ''' </summary>
    Protected Friend bSaleReturn As Boolean
    Protected Friend bVirtual As Boolean
    Protected Friend bIsExchange As Boolean
    ''' <summary>
    ''' Keeps the complete button enabled in SetActionButton even when the status is past open.
    ''' </summary>
    Protected Friend bEditSaleOrderRegardless As Boolean
    Protected Friend bAllowToAddCashBackDiscount As Boolean
    Protected Friend drSaleCustomer As DataRow
    Protected Friend iConnectionIDs() As Integer

    ' Totals that CalculateGP and the derived forms' own GP steps fill.
    Protected Friend dTotalPrice As Decimal
    Protected Friend dTotalCost As Decimal
    Protected Friend dTotalDiscount As Decimal
    Protected Friend dTotalCommission As Decimal
    Protected Friend dTotalCashBack As Decimal
    Protected Friend dGrossProfit As Decimal

    ' The T-Point supplier of the channel (the derived forms read its settings).
    Protected Friend TPointSupplierID As Integer
    Protected Friend mURL As String
    Protected Friend mUserName As String
    Protected Friend mPassWord As String

    ' Set by the dialogs the sale opens (payments, Cv2/Avs, connecting, leads, audio ...).
    Public drPayments As DataRow()
    Public dsAudio As DataSet
    Public DisconnectionDetails As DataSet
    Public ConcurrencyOccured As Boolean
    Public LeadValidated As Boolean
    Public DialogResultOK As Boolean
    Public bCallingFromManagerAuthPending As Boolean
    Public isNetDealer As Boolean
    Public CustomerIDFromConnWizard As Integer
    Public CampaignID As Integer
    Public CashbackDiscount As Decimal
    ''' <summary>
    ''' Starts at 1 so the displayed total equals the stored total until a rate is set.
    ''' </summary>
    Protected Friend mdExchangeRate As Decimal = 1
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' When the session cache is not loaded, the lookup fields stay Nothing;
        ' ValidateAllUnavailableProducts then reports every line available and SetOrderTables
        ' makes no inventory clone.
        If cSession.dsCache Is Nothing Then Exit Sub
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductPrice = cSession.dsCache.Tables("tblProductPrice")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtInventory = cSession.dsCache.Tables("tblInventory")
    End Sub

#Region "Properties the callers set"
    ''' <summary>The order to open; the derived form's Load opens it (OpenSaleOrder).</summary>
    Public Property SaleOrderID() As Integer
        Get
            Return miSaleOrderID
        End Get
        Set(ByVal value As Integer)
            miSaleOrderID = value
        End Set
    End Property

    Public Property SaleOrderStatusID() As Integer
        Get
            Return miSaleStatusID
        End Get
        Set(ByVal value As Integer)
            miSaleStatusID = value
        End Set
    End Property

    ''' <summary>The orders of a multi-order selection, walked by the navigation buttons.</summary>
    Public Property ConnectionIDs() As Integer()
        Get
            Return iConnectionIDs
        End Get
        Set(ByVal value As Integer())
            ' Next is enabled only when there is more than one ID and Previous starts disabled;
            ' assigning Nothing leaves both buttons as they were.
            iConnectionIDs = value
            If iConnectionIDs IsNot Nothing Then
                btnNavigateNext.Enabled = iConnectionIDs.Length > 1
                btnNavigatePrevious.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' The order's customer: shown in the heading, its ID kept in the order row; the default
    ''' delivery and invoice addresses are listed when asked.
    ''' </summary>
    Public Property SaleCustomer(Optional ByVal SetCv2Avs As Boolean = True, _
                                 Optional ByVal bDisplayDefaultDeliveryAddress As Boolean = True, _
                                 Optional ByVal bDisplayDefaultInvoiceAddress As Boolean = True) As DataRow
        Get
            Return drSaleCustomer
        End Get
        Set(ByVal value As DataRow)
            drSaleCustomer = value
            ' Clearing the customer only blanks the heading; iCustomerID and the order row's
            ' CustomerID keep their old values.
            If drSaleCustomer Is Nothing Then
                lnkCustomer.Text = ""
                Exit Property
            End If
            ' A row without a usable CustomerID still sets the heading name, but the stored ID is
            ' left unchanged.
            If drSaleCustomer.Table.Columns.Contains("CustomerID") AndAlso Not IsDBNull(drSaleCustomer("CustomerID")) Then
                iCustomerID = CInt(drSaleCustomer("CustomerID"))
                ' The ID reaches the order row only once an order is open; before that
                ' NewSaleOrder picks it up from iCustomerID.
                If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Columns.Contains("CustomerID") Then
                    dtSaleOrder.Rows(0)("CustomerID") = iCustomerID
                End If
            End If
            ' A single & in a label text is read as a mnemonic marker, so it is doubled; "Smith &
            ' Co" stays visible as typed.
            lnkCustomer.Text = CustomerName(drSaleCustomer).Replace("&", "&&")
            ' A new customer unticks the Cv2/Avs box unless the caller passes SetCv2Avs False.
            If SetCv2Avs Then chkCv2Avs.Checked = False
            ' Addresses are fetched from the server only when at least one of the two lists is
            ' wanted.
            If bDisplayDefaultDeliveryAddress OrElse bDisplayDefaultInvoiceAddress Then ListCustomerAddresses(bDisplayDefaultDeliveryAddress, bDisplayDefaultInvoiceAddress)
        End Set
    End Property

    ''' <summary>
    ''' Opens the screen as a new sale for this customer (True): the derived form's Load starts a
    ''' new order on the customer's row, or reads the customer by ID when no row is given.
    ''' </summary>
    Default Public WriteOnly Property Item(ByVal CustomerID As Integer, ByVal drCustomer As DataRow) As Boolean
        Set(ByVal value As Boolean)
            ' Only the fields are set here; no table is touched until the derived form's Load
            ' starts the order.
            iCustomerID = CustomerID
            drSaleCustomer = drCustomer
            mbForNewSale = value
        End Set
    End Property

    ''' <summary>The exchange rate of the order's currency from the given date.</summary>
    Public WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #1/1/1800#) As Decimal
        Set(ByVal value As Decimal)
            mdExchangeRate = value
            ' The rate goes into the order row only when one exists, then CalculateTotal redraws
            ' the total converted at the new rate.
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Columns.Contains("ExchangeRate") Then
                dtSaleOrder.Rows(0)("ExchangeRate") = value
            End If
            CalculateTotal()
        End Set
    End Property

    ''' <summary>
    ''' Products chosen in a product or deal picker: each row of tblProduct becomes an order line
    ''' of the given quantity (a product already on the order without a deal adds to its line).
    ''' </summary>
    Public WriteOnly Property SelectedProducts(ByVal Quantity As Integer, ByVal DealID As Integer, ByVal DealItemID As Integer) As DataRow()
        Set(ByVal value As DataRow())
            ' Nothing is added while no order is open, so NewSaleOrder or OpenSaleOrder must come
            ' first.
            If value Is Nothing OrElse dtSaleOrderDetail Is Nothing Then Exit Property
            For Each drProduct As DataRow In value
                Dim iProductID As Integer = CInt(drProduct("ProductID"))
                ' isnull(DealID,0) lets lines without a deal match DealID 0; CurrentRows leaves
                ' deleted lines out of the match.
                Dim drExisting As DataRow() = dtSaleOrderDetail.Select("ProductID=" & iProductID & " and isnull(DealID,0)=" & DealID, Nothing, DataViewRowState.CurrentRows)
                ' Only a deal-less product merges into its existing line; a deal product always
                ' gets a line of its own. Example: product 12 on a line of quantity 2, picked
                ' again with quantity 1, becomes one line of 3.
                If DealID = 0 AndAlso drExisting.Length > 0 Then
                    drExisting(0)("Quantity") = CInt(drExisting(0)("Quantity")) + Quantity
                    SetLineTotal(drExisting(0))
                Else
                    Dim dr As DataRow = dtSaleOrderDetail.NewRow()
                    ' New lines get temporary negative IDs so they cannot clash with saved
                    ' positive IDs.
                    dr("SaleOrderDetailID") = NextNegativeID(dtSaleOrderDetail, "SaleOrderDetailID")
                    If dtSaleOrderDetail.Columns.Contains("SaleOrderID") Then dr("SaleOrderID") = miSaleOrderID
                    dr("ProductID") = iProductID
                    dr("Quantity") = Quantity
                    SetIfColumn(dr, "DealID", DealID)
                    SetIfColumn(dr, "DealItemID", DealItemID)
                    ' Each listed column is copied only when both the picked row and the detail
                    ' table have it.
                    For Each sColumn As String In New String() {"ProductCode", "ProductName", "SellingPrice", "Cost"}
                        If drProduct.Table.Columns.Contains(sColumn) Then SetIfColumn(dr, sColumn, drProduct(sColumn))
                    Next
                    ' A product of the cache (scan, deal, wizard) holds its price as RetailPrice.
                    If (Not drProduct.Table.Columns.Contains("SellingPrice") OrElse IsDBNull(drProduct("SellingPrice"))) AndAlso drProduct.Table.Columns.Contains("RetailPrice") Then SetIfColumn(dr, "SellingPrice", drProduct("RetailPrice"))
                    SetIfColumn(dr, "UpdatedEmployeeID", cSession.LogedInEmployeeID)
                    ' The line total is set before the row is added, so the grid never shows a new
                    ' line without it.
                    SetLineTotal(dr)
                    dtSaleOrderDetail.Rows.Add(dr)
                End If
            Next
        End Set
    End Property
#End Region

#Region "Order"
    ''' <summary>Loads miSaleOrderID from the server (or takes the tables handed in) and points the order's tables at it.</summary>
    Protected Friend Sub OpenSaleOrder()
        ' Errors are shown in a message and the screen keeps whatever state it had reached.
        Try
            ' Tables a caller handed in (mbLoadingOnly: the consumer return's order) are shown as they are.
            If mbLoadingOnly AndAlso dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
                BindOrderLines()
            Else
                ' ds is replaced here, which is why SetOrderTables must re-point every table field
                ' straight after.
                ds = Common.oWS.SaleOrderDataList(miSaleOrderID, cSession.DealerCode)
                SetOrderTables()
            End If
            ' Heading fields are filled only when the order row exists; otherwise they keep their
            ' previous text.
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
                Dim drOrder As DataRow = dtSaleOrder.Rows(0)
                If dtSaleOrder.Columns.Contains("SaleOrderStatusID") AndAlso Not IsDBNull(drOrder("SaleOrderStatusID")) Then miSaleStatusID = CInt(drOrder("SaleOrderStatusID"))
                If dtSaleOrder.Columns.Contains("CustomerID") AndAlso Not IsDBNull(drOrder("CustomerID")) Then iCustomerID = CInt(drOrder("CustomerID"))
                If dtSaleOrder.Columns.Contains("SaleOrderRef") Then lblSaleNo.Text = drOrder("SaleOrderRef").ToString
                If dtSaleOrder.Columns.Contains("SaleDate") AndAlso Not IsDBNull(drOrder("SaleDate")) Then dtpSaleDate.Value = CDate(drOrder("SaleDate"))
                If dtSaleOrder.Columns.Contains("OrderRef") Then txtOrderRef.Text = drOrder("OrderRef").ToString
                ' The delivery method is chosen only if the combo is already bound, so
                ' DeliveryMethodList has to run before this.
                If dtSaleOrder.Columns.Contains("DeliveryMethodID") AndAlso Not IsDBNull(drOrder("DeliveryMethodID")) AndAlso cmbDeliveryMethod.DataSource IsNot Nothing Then cmbDeliveryMethod.SelectedValue = drOrder("DeliveryMethodID")
            End If
            ' From here the screen treats the order as saved and edited, not as a new sale.
            mbEdit = True
            mbForNewSale = False
            ' The copy is taken after the header is read so it holds the order as loaded.
            dtSaleOrderCopy = If(dtSaleOrder Is Nothing, Nothing, dtSaleOrder.Copy)
            CalculateTotal()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>An empty order of the channel from the blank sale schema.</summary>
    Protected Friend Sub NewSaleOrder()
        ' Errors are shown and the screen is left as far as it got.
        Try
            If cSession.dsSaleEmptyCache IsNot Nothing Then
                ' Clone takes the schema without rows, so every order table starts empty.
                ds = cSession.dsSaleEmptyCache.Clone
            Else
                ' Without the blank cache the schema is fetched for order 0 and its rows are
                ' dropped by Clone.
                ds = Common.oWS.SaleOrderDataList(0, cSession.DealerCode).Clone
            End If
            SetOrderTables()
            miSaleOrderID = 0
            miSaleStatusID = 0
            mbEdit = False
            mbForNewSale = True
            If dtSaleOrder IsNot Nothing Then
                Dim dr As DataRow = dtSaleOrder.NewRow()
                ' -1 marks the order row as unsaved; miSaleOrderID stays 0, so SetActionButton
                ' keeps the save-only buttons off.
                dr("SaleOrderID") = -1
                SetIfColumn(dr, "ChannelID", miSaleOrderChannel)
                ' A channel stock site found earlier wins; otherwise the logged-in site is used.
                SetIfColumn(dr, "SiteID", If(miStcockSiteID > 0, miStcockSiteID, cSession.LogedInSiteID))
                SetIfColumn(dr, "SaleDate", Date.Now)
                SetIfColumn(dr, "EmployeeID", cSession.LogedInEmployeeID)
                ' Status 1 is the value SetActionButton treats as still open.
                SetIfColumn(dr, "SaleOrderStatusID", 1)
                ' A customer chosen before the order was started, through Item or SaleCustomer, is
                ' carried into the row.
                If iCustomerID > 0 Then SetIfColumn(dr, "CustomerID", iCustomerID)
                dtSaleOrder.Rows.Add(dr)
            End If
            lblSaleNo.Text = ""
            txtOrderRef.Text = ""
            dtpSaleDate.Value = Date.Now
            CalculateTotal()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetOrderTables()
        ' A table missing from ds leaves its field Nothing, which most methods here test for.
        dtSaleOrder = ds.Tables("tblSaleOrder")
        dtSaleOrderDetail = ds.Tables("tblSaleOrderDetail")
        dtSaleOrderDetailsTemp = ds.Tables("tblSaleOrderDetailsTemp")
        dtSaleOrderItem = ds.Tables("tblSaleOrderItem")
        dtConnection = ds.Tables("tblConnection")
        dtConnectionComponent = ds.Tables("tblConnectionComponent")
        dtConnectionComponentCommission = ds.Tables("tblConnectionComponentCommission")
        dtConnectionComponentCashBack = ds.Tables("tblConnectionComponentCashBack")
        dtInsurance = ds.Tables("tblInsurance")
        dtProof = ds.Tables("tblProof")
        dtProofConnection = ds.Tables("tblProofConnection")
        dtProofCustomer = ds.Tables("tblProofCustomer")
        dtCreditCheck = ds.Tables("tblCreditCheck")
        dtCv2AvsCheckResult = ds.Tables("tblCv2AvsCheckResult")
        dtInventoryContainer = ds.Tables("tblInventoryContainer")
        ' The blank tables are copied so later rows never change the shared blank schema; when
        ' neither source has them the previous audit tables stay.
        If ds.Tables("tblInventoryAudit") IsNot Nothing Then
            dtInventoryAudit = ds.Tables("tblInventoryAudit")
            dtInventoryAuditDetail = ds.Tables("tblInventoryAuditDetail")
        ElseIf cSession.BlankData IsNot Nothing AndAlso cSession.BlankData.Tables("tblInventoryAudit") IsNot Nothing Then
            dtInventoryAudit = cSession.BlankData.Tables("tblInventoryAudit").Copy
            dtInventoryAuditDetail = cSession.BlankData.Tables("tblInventoryAuditDetail").Copy
        End If
        If dtInventory IsNot Nothing Then dtInventoryClone = dtInventory.Clone
        ' Every re-point ends with a rebind, so the grid always shows the current detail table.
        BindOrderLines()
    End Sub

    Private Sub BindOrderLines()
        ' An empty table keeps the grid bound when ds has no detail table.
        If dtSaleOrderDetail Is Nothing Then dtSaleOrderDetail = New DataTable("tblSaleOrderDetail")
        dvSOD = dtSaleOrderDetail.DefaultView
        ' The grid cannot add or delete rows itself; lines change only through code such as
        ' SelectedProducts.
        dvSOD.AllowNew = False
        dvSOD.AllowDelete = False
        dgvSaleOrderDetail.DataSource = dvSOD
    End Sub

    ''' <summary>Refreshes the grid and totals after products were added (SelectedProducts).</summary>
    Public Sub setScreenForProducts()
        If dvSOD IsNot Nothing Then
            ' With no lines, the edit, payment and complete flags are all False; cancel stays
            ' available.
            ChangeButtonState(dvSOD.Count > 0, dvSOD.Count > 0, dvSOD.Count > 0, True)
        End If
        CalculateTotal()
        CalculateGP()
    End Sub

    ''' <summary>
    ''' Order total and tax from the current lines into the order row (Total, TotalTax), at the
    ''' order's exchange rate.
    ''' </summary>
    Protected Friend Sub CalculateTotal()
        ' The stored line totals are summed, not recomputed, so a line without Total adds 0.
        If dtSaleOrderDetail Is Nothing Then Exit Sub
        Dim dTotal As Decimal = 0
        Dim dTax As Decimal = 0
        ' CurrentRows skips deleted lines, so a removed line drops out of the total at once.
        For Each dr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            dTotal += NumberOf(dr, "Total")
            dTax += NumberOf(dr, "TotalTax")
        Next
        If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
            ' Stored totals stay in the order's own amounts; only the label below is converted.
            SetIfColumn(dtSaleOrder.Rows(0), "Total", dTotal)
            SetIfColumn(dtSaleOrder.Rows(0), "TotalTax", dTax)
        End If
        ' Example: a total of 100 at rate 1.2 shows as the currency symbol and 120.00.
        Label6.Text = Format(dTotal * mdExchangeRate, cSession.CurrencySymbol & "#0.00")
    End Sub

    ''' <summary>
    ''' Gross profit of the order: price plus commission less cost, cash back and discount over the
    ''' current lines; below the channel's minimum margin the GP is shown in red, and with
    ''' bShowMessage the user is told (frmSaleBase_OverLimitMsg for orders over the sale limit).
    ''' </summary>
    Protected Friend Function CalculateGP(Optional ByVal bShowMessage As Boolean = False) As Decimal
        ' Reset first so repeated calls do not add onto the previous totals.
        dTotalPrice = 0 : dTotalCost = 0 : dTotalDiscount = 0 : dTotalCommission = 0 : dTotalCashBack = 0
        If dtSaleOrderDetail IsNot Nothing Then
            For Each dr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                Dim dQuantity As Decimal = NumberOf(dr, "Quantity")
                dTotalPrice += NumberOf(dr, "SellingPrice") * dQuantity
                dTotalCost += NumberOf(dr, "CostPrice") * dQuantity
                ' The discount is a line amount and is not multiplied by the quantity, matching
                ' SetLineTotal.
                dTotalDiscount += NumberOf(dr, "DiscountAmount")
            Next
        End If
        If dtConnectionComponent IsNot Nothing Then
            For Each dr As DataRow In dtConnectionComponent.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                ' A component table without a Quantity column counts each component once.
                Dim dQuantity As Decimal = If(dr.Table.Columns.Contains("Quantity"), NumberOf(dr, "Quantity"), 1)
                dTotalCommission += NumberOf(dr, "Commission") * dQuantity
                dTotalCashBack += NumberOf(dr, "CashBack") * dQuantity
            Next
        End If
        ' Example: price 200, commission 50, cost 150, cash back 20, discount 10 give a GP of
        ' 70.00.
        dGrossProfit = Math.Round(dTotalPrice + dTotalCommission - (dTotalCost + dTotalCashBack + dTotalDiscount), 2)
        ' With a 10% minimum margin the floor is 25.00 on the 250 of price plus commission, so a
        ' GP of 70 stays black.
        Dim dMinimumGP As Decimal = Math.Round((dTotalPrice + dTotalCommission) * mdMinimumMargin / 100, 2)
        lblGP.Text = Format(dGrossProfit, cSession.CurrencySymbol & "#0.00")
        lblGP.ForeColor = If(dGrossProfit < dMinimumGP, Color.Red, Color.Black)
        ' The zero test avoids a division by zero on an empty order; the example above shows
        ' 28.00%.
        lblMargin.Text = If(dTotalPrice + dTotalCommission = 0, "0.00%", Format(dGrossProfit * 100 / (dTotalPrice + dTotalCommission), "#0.00") & "%")
        ' The limit is compared with the price total only, not with the commission, and a zero
        ' limit never warns.
        If bShowMessage AndAlso mdSaleLimit > 0 AndAlso dTotalPrice > mdSaleLimit Then
            mCommon.MsgBox(WinResourceFile.frmSaleBase_OverLimitMsg, MsgBoxStyle.Exclamation, "calritro connect")
        End If
        Return dGrossProfit
    End Function

    ''' <summary>Lines whose product has no stock left at the stock site; True when all are available.</summary>
    Protected Friend Function ValidateAllUnavailableProducts(Optional ByVal bShowMessage As Boolean = True, Optional ByVal bRemoveUnavailable As Boolean = False) As Boolean
        ' Without an order or an inventory cache every line counts as available.
        If dtSaleOrderDetail Is Nothing OrElse dtInventory Is Nothing Then Return True
        Dim sUnavailable As String = ""
        For Each dr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            If IsDBNull(dr("ProductID")) Then Continue For
            ' A product with no inventory rows is skipped, so it is treated as available.
            Dim drsInventory As DataRow() = dtInventory.Select("ProductID=" & dr("ProductID"))
            If drsInventory.Length = 0 Then Continue For
            Dim dAvailable As Decimal = 0
            For Each drInventory As DataRow In drsInventory
                ' Stock is summed over all cached rows for the product. Example: rows of 3 and 2
                ' give 5, so a line of quantity 6 is reported.
                dAvailable += NumberOf(drInventory, "QtyInStock")
            Next
            If dAvailable < NumberOf(dr, "Quantity") Then
                sUnavailable &= vbCrLf & dr("ProductID").ToString
                ' Deleting inside the loop is allowed because Select returned a separate array of
                ' rows.
                If bRemoveUnavailable Then dr.Delete()
            End If
        Next
        If sUnavailable.Length = 0 Then Return True
        ' The message lists one product ID per line after the resource text.
        If bShowMessage Then mCommon.MsgBox(WinResourceFile.frmSaleBase_UnavailableProductValidateMsg & sUnavailable, MsgBoxStyle.Exclamation, "calritro connect")
        Return False
    End Function

    ''' <summary>
    ''' The same trackable item on two lines of the order is a mistake: the later line's item is
    ''' reported. True when there is none.
    ''' </summary>
    Protected Friend Function ValidateDuplicate() As Boolean
        ' Without trackable items there is nothing to compare, so the order passes.
        If dtSaleOrderItem Is Nothing OrElse Not dtSaleOrderItem.Columns.Contains("TrackableItemID") Then Return True
        Dim seen As New HashSet(Of String)
        For Each dr As DataRow In dtSaleOrderItem.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            If IsDBNull(dr("TrackableItemID")) Then Continue For
            ' IDs are compared as text; the first repeat found stops the check with a message.
            If Not seen.Add(dr("TrackableItemID").ToString) Then
                mCommon.MsgBox("The trackable item " & dr("TrackableItemID").ToString & " is on the order more than once.", MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reloads the inventory of the stock site (all products, or the given comma separated
    ''' product IDs) and its trackable items into the session cache.
    ''' </summary>
    Public Sub RefreshInventoryDetails(Optional ByVal bAllProducts As Boolean = False, Optional ByVal bStockSite As Boolean = False, Optional ByVal ProductIDs As String = "")
        Try
            ' The stock site is used only when asked for and known; otherwise the logged-in site.
            Dim iSiteID As Integer = If(bStockSite AndAlso miStcockSiteID > 0, miStcockSiteID, cSession.LogedInSiteID)
            Dim lProductIDs As New List(Of Integer)
            If Not bAllProducts AndAlso ProductIDs IsNot Nothing Then
                ' Parts that are not numbers are skipped; "5,x,7" reads products 5 and 7.
                For Each s As String In ProductIDs.Split(","c)
                    If IsNumeric(s) Then lProductIDs.Add(CInt(s))
                Next
            End If
            ' With no usable IDs, or with bAllProducts, a single call is made with product ID 0.
            If lProductIDs.Count = 0 Then lProductIDs.Add(0)
            For Each iProductID As Integer In lProductIDs
                Dim dsInventory As DataSet = Common.oWS.InventoryList(iSiteID, iProductID, cSession.DealerCode)
                ' Each product's results are merged into the shared session cache, so other
                ' screens see them too.
                If dsInventory IsNot Nothing AndAlso dsInventory.Tables("tblInventory") IsNot Nothing Then cSession.dsCache.Merge(dsInventory.Tables("tblInventory"))
                Dim dsTrackable As DataSet = Common.oWS.TrackableItemList(iSiteID, 0, iProductID, 0, miSaleOrderID, cSession.DealerCode)
                If dsTrackable IsNot Nothing AndAlso dsTrackable.Tables("tblTrackableItem") IsNot Nothing Then cSession.dsCache.Merge(dsTrackable.Tables("tblTrackableItem"))
            Next
            ' The fields are read again because Merge can add a table the cache did not have
            ' before.
            dtInventory = cSession.dsCache.Tables("tblInventory")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Cv2/Avs results handed back by the check or payment dialogs.</summary>
    Public Sub RefreshAfterCv2AvsCheck(ByVal SaleOrder As DataTable, ByVal Cv2AvsCheck As DataTable)
        ' Rows handed back are merged into the open order row rather than replacing the table.
        If SaleOrder IsNot Nothing AndAlso dtSaleOrder IsNot Nothing Then dtSaleOrder.Merge(SaleOrder)
        If Cv2AvsCheck IsNot Nothing Then
            ' The first result table is copied so the caller's table stays separate from the
            ' order's.
            If dtCv2AvsCheckResult Is Nothing Then
                dtCv2AvsCheckResult = Cv2AvsCheck.Copy
            Else
                dtCv2AvsCheckResult.Merge(Cv2AvsCheck)
            End If
            ' SetStatusCheckBoxes below sets this box again from the merged result table, so the
            ' merged rows decide its final state.
            chkCv2Avs.Checked = Cv2AvsCheck.Rows.Count > 0
        End If
        SetStatusCheckBoxes()
    End Sub
#End Region

#Region "Screen state"
    Protected Friend Sub ChangeButtonState(Optional ByVal bEditConnection As Boolean = False, Optional ByVal bPayment As Boolean = False, Optional ByVal bComplete As Boolean = False, Optional ByVal bCancel As Boolean = False, Optional ByVal bReadOnly As Boolean = False)
        ' Lines are counted from dvSOD, so the edit and quantity buttons stay off on an empty
        ' order whatever the flags say.
        Dim bLines As Boolean = dvSOD IsNot Nothing AndAlso dvSOD.Count > 0
        btnEditItem.Enabled = bEditConnection AndAlso bLines AndAlso Not bReadOnly
        btnEditAll.Enabled = bEditConnection AndAlso bLines AndAlso Not bReadOnly
        btnEditCashBack.Enabled = bEditConnection AndAlso bLines AndAlso Not bReadOnly
        btnEditCost.Enabled = bEditConnection AndAlso bLines AndAlso Not bReadOnly
        ' The quantity buttons ignore bEditConnection and follow only the lines and read-only
        ' state.
        btnIncreaseQty.Enabled = bLines AndAlso Not bReadOnly
        btnDecreaseQty.Enabled = bLines AndAlso Not bReadOnly
        ' Payment and cancel follow their flags alone, even on a read-only order.
        btnPayment.Enabled = bPayment
        btnCompleteOrder.Enabled = bComplete AndAlso Not bReadOnly
        btnCancel.Enabled = bCancel
        txtScanItem.Enabled = Not bReadOnly AndAlso Not bSaleReturn
        btnBrowse.Enabled = Not bReadOnly AndAlso Not bSaleReturn
    End Sub

    ''' <summary>
    ''' The order's status boxes from its tables: connections, credit checks, proofs, PAC numbers
    ''' and Cv2/Avs results. bEnable lets the user tick them.
    ''' </summary>
    Protected Friend Sub SetStatusCheckBoxes(Optional ByVal bEnable As Boolean = False, Optional ByVal bQuotation As Boolean = False)
        chkConnection.Checked = HasRows(dtConnection)
        chkCreditCheck.Checked = HasRows(dtCreditCheck)
        chkProof.Checked = HasRows(dtProof)
        ' Ticked when any current connection has a non-empty PacNumber.
        chkPacNumber.Checked = dtConnection IsNot Nothing AndAlso dtConnection.Columns.Contains("PacNumber") AndAlso dtConnection.Select("isnull(PacNumber,'') <> ''", Nothing, DataViewRowState.CurrentRows).Length > 0
        ' Left as it is when no result table exists, so a value set elsewhere survives.
        If dtCv2AvsCheckResult IsNot Nothing Then chkCv2Avs.Checked = HasRows(dtCv2AvsCheckResult)
        ' The quotation box is only ever ticked here, never cleared.
        If bQuotation Then chkQuotation.CheckState = CheckState.Checked
        For Each chk As CheckBox In New CheckBox() {chkConnection, chkCreditCheck, chkProof, chkPacNumber, chkCv2Avs}
            chk.Enabled = bEnable
        Next
    End Sub

    ''' <summary>The action buttons for the order's status (-1: the status of the open order).</summary>
    Protected Friend Sub SetActionButton(Optional ByVal SaleOrderStatusID As Integer = -1)
        ' -1 is the default meaning "use the status of the open order".
        If SaleOrderStatusID = -1 Then SaleOrderStatusID = miSaleStatusID
        ' Status 0 or 1 counts as open; NewSaleOrder gives new orders status 1.
        Dim bOpen As Boolean = SaleOrderStatusID <= 1
        ' Only a saved order, with a positive ID, enables these actions.
        tssbAction.Enabled = miSaleOrderID > 0
        btnCompleteOrder.Enabled = bOpen OrElse bEditSaleOrderRegardless
        btnCancelRemaider.Enabled = miSaleOrderID > 0 AndAlso Not bOpen
        btnNote.Enabled = miSaleOrderID > 0
        btnDesRefPreview.Enabled = miSaleOrderID > 0
    End Sub

    ''' <summary>Invoices of the order go out as one when the customer asks for a single invoice.</summary>
    Protected Friend Sub SetSingleInvoiceSetting()
        ' The setting is copied only when both the customer row has the column and an order row
        ' exists.
        If drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns.Contains("IsSingleInvoice") AndAlso dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
            SetIfColumn(dtSaleOrder.Rows(0), "IsSingleInvoice", drSaleCustomer("IsSingleInvoice"))
        End If
    End Sub

    ''' <summary>An order returned or rejected is shown read only.</summary>
    Protected Friend Sub SetControlsForReturnRejectionSaleorders(ByVal bEnable As Boolean)
        ' The same flag drives every control, so one call locks or unlocks them together.
        pnlSearch.Enabled = bEnable
        Panel6.Enabled = bEnable
        btnCompleteOrder.Enabled = bEnable
        btnPayment.Enabled = bEnable
        cmbDeliveryMethod.Enabled = bEnable
    End Sub

    ''' <summary>The delivery methods, a blank first.</summary>
    Protected Friend Sub DeliveryMethodList()
        Try
            Dim dsDeliveryMethodList As DataSet = Common.oWS.DeliveryMethodsList(0, cSession.DealerCode)
            ' A blank row with ID 0 is put first so the combo can start with nothing chosen.
            Dim dr As DataRow = dsDeliveryMethodList.Tables(0).NewRow()
            dr("DeliveryMethodID") = 0
            dr("Name") = ""
            dsDeliveryMethodList.Tables(0).Rows.InsertAt(dr, 0)
            cmbDeliveryMethod.DisplayMember = "Name"
            cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
            cmbDeliveryMethod.DataSource = dsDeliveryMethodList.Tables(0)
            cmbDeliveryMethod.SelectedValue = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Channel and user"
    ''' <summary>The user may sell on the channel when one of his functions is the channel's sale function.</summary>
    Protected Friend Function IsValidUser(ByVal ChannelID As Integer, ByVal EmployeeID As Integer) As Boolean
        Try
            ' Without channel data every user is allowed.
            If cSession.dsSiteChannels Is Nothing OrElse cSession.dsSiteChannels.Tables.Count = 0 Then Return True
            Dim drChannel As DataRow() = cSession.dsSiteChannels.Tables(0).Select("ChannelID=" & ChannelID)
            ' A channel that is missing or has no function is open to every user.
            If drChannel.Length = 0 OrElse Not drChannel(0).Table.Columns.Contains("FunctionID") OrElse IsDBNull(drChannel(0)("FunctionID")) Then Return True
            ' Allowed when the employee's function table has the channel's FunctionID; any
            ' exception denies the sale with a message.
            If cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & drChannel(0)("FunctionID")).Length > 0 Then Return True
            mCommon.MsgBox("You are not allowed to sell on this channel.", MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>The site has an active default location (as the till requires one).</summary>
    Protected Friend Function IsDefaultLocationExist() As Boolean
        Dim dsLocations As DataSet = cSession.LocationList
        If dsLocations Is Nothing OrElse dsLocations.Tables("tblLocation") Is Nothing Then Return False
        ' The fulfilment site is checked when one is set, otherwise the logged-in site.
        Dim iSiteID As Integer = If(iFulfillemntSiteID <> 0, iFulfillemntSiteID, cSession.LogedInSiteID)
        If iSiteID <> cSession.LogedInSiteID Then
            ' For another site the default location must belong to that site; for the logged-in
            ' site any active default row in the list counts.
            Return dsLocations.Tables("tblLocation").Select("IsActive=1 and isDefault=1 and SiteID=" & iSiteID).Length > 0
        End If
        Return dsLocations.Tables("tblLocation").Select("IsActive=1 and isDefault=1").Length > 0
    End Function

    ''' <summary>
    ''' The stock site of the channel at the logged-in site (0 when the site has no active row for
    ''' the channel, with a message), and its sale limit, minimum margin and mandatory checks.
    ''' </summary>
    Protected Friend Function GetStockSite(ByVal ChannelID As Integer, ByRef SaleLimit As Decimal, ByRef MinimumMargin As Decimal, ByRef IsCv2AvsMandetory As Boolean, ByRef IsConnectionProofMandatory As Boolean) As Integer
        ' Limit and margin are zeroed first so every early return leaves them at 0.
        SaleLimit = 0
        MinimumMargin = 0
        Try
            If cSession.dsSiteChannels Is Nothing OrElse cSession.dsSiteChannels.Tables.Count = 0 OrElse cSession.dsSiteChannels.Tables(0).Rows.Count = 0 Then
                mCommon.MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "calritro connect")
                Return 0
            End If
            ' Only an active row for the channel counts; the first match is used.
            Dim drChannel As DataRow() = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and ChannelID =" & ChannelID)
            If drChannel.Length = 0 Then
                mCommon.MsgBox("Sale channel is not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "calritro connect")
                Return 0
            End If
            Dim dr As DataRow = drChannel(0)
            SaleLimit = NumberOf(dr, "SaleLimit")
            MinimumMargin = NumberOf(dr, "MinimumMargin")
            IsCv2AvsMandetory = dr.Table.Columns.Contains("bCv2AvsMandatory") AndAlso Not IsDBNull(dr("bCv2AvsMandatory")) AndAlso CBool(dr("bCv2AvsMandatory"))
            IsConnectionProofMandatory = dr.Table.Columns.Contains("bConnectionProofMandatory") AndAlso Not IsDBNull(dr("bConnectionProofMandatory")) AndAlso CBool(dr("bConnectionProofMandatory"))
            ' Example: a channel row with StockSiteID 7 returns 7, while a null or 0 returns the
            ' logged-in site.
            If dr.Table.Columns.Contains("StockSiteID") AndAlso Not IsDBNull(dr("StockSiteID")) AndAlso CInt(dr("StockSiteID")) > 0 Then Return CInt(dr("StockSiteID"))
            Return cSession.LogedInSiteID
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return 0
        End Try
    End Function
#End Region

#Region "Helpers"
    Private Sub ListCustomerAddresses(ByVal bDelivery As Boolean, ByVal bInvoice As Boolean)
        Try
            ' Without a customer ID the address lists are left as they were.
            If iCustomerID <= 0 Then Exit Sub
            Dim dsAddress As DataSet = Common.oWS.CustomerAddressList(iCustomerID, cSession.DealerCode)
            If dsAddress Is Nothing OrElse dsAddress.Tables.Count = 0 Then Exit Sub
            Dim dtAddress As DataTable = dsAddress.Tables(0)
            ' When the expected columns are missing, the first column is used for both display and
            ' value.
            Dim sDisplay As String = If(dtAddress.Columns.Contains("FullAddress"), "FullAddress", dtAddress.Columns(0).ColumnName)
            Dim sValue As String = If(dtAddress.Columns.Contains("AddressID"), "AddressID", dtAddress.Columns(0).ColumnName)
            If bDelivery Then
                cmbDeliveryAddress.DisplayMember = sDisplay
                cmbDeliveryAddress.ValueMember = sValue
                ' Each combo gets its own copy so selecting in one does not move the other through
                ' a shared binding.
                cmbDeliveryAddress.DataSource = dtAddress.Copy
                ' The delivery text starts as the first address listed.
                If cmbDeliveryAddress.Items.Count > 0 Then txtDeliveryAddress.Text = cmbDeliveryAddress.Text
            End If
            If bInvoice Then
                cmbInvoiceAddress.DisplayMember = sDisplay
                cmbInvoiceAddress.ValueMember = sValue
                cmbInvoiceAddress.DataSource = dtAddress.Copy
            End If
        Catch ex As Exception
            ' The customer stays on the order without addresses listed.
        End Try
    End Sub

    Private Shared Function CustomerName(ByVal dr As DataRow) As String
        ' The first of these columns with a non-blank value is used as the name.
        For Each sColumn As String In New String() {"OrganisationName", "CustomerName", "Name"}
            If dr.Table.Columns.Contains(sColumn) AndAlso dr(sColumn).ToString.Trim.Length > 0 Then Return dr(sColumn).ToString
        Next
        Dim sName As String = ""
        If dr.Table.Columns.Contains("FirstName") Then sName = dr("FirstName").ToString
        ' Example: a blank FirstName and LastName "Lee" give "Lee" after trimming.
        If dr.Table.Columns.Contains("LastName") Then sName = (sName & " " & dr("LastName").ToString).Trim
        Return sName
    End Function

    Private Sub SetLineTotal(ByVal dr As DataRow)
        If dr.Table.Columns.Contains("Total") Then
            ' Example: price 10, quantity 3 and discount 5 give a line total of 25.
            dr("Total") = NumberOf(dr, "SellingPrice") * NumberOf(dr, "Quantity") - NumberOf(dr, "DiscountAmount")
        End If
    End Sub

    Private Shared Function NumberOf(ByVal dr As DataRow, ByVal sColumn As String) As Decimal
        ' A missing column or DBNull counts as 0, so sums never fail on partial schemas.
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return 0
        Return CDec(dr(sColumn))
    End Function

    Private Shared Sub SetIfColumn(ByVal dr As DataRow, ByVal sColumn As String, ByVal Value As Object)
        ' Writing only where the column exists lets one routine serve tables with different
        ' schemas.
        If dr.Table.Columns.Contains(sColumn) Then dr(sColumn) = Value
    End Sub

    Private Shared Function HasRows(ByVal dt As DataTable) As Boolean
        ' Deleted rows do not count, so a table whose rows were all removed reports none.
        Return dt IsNot Nothing AndAlso dt.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0
    End Function

    Private Shared Function NextNegativeID(ByVal dt As DataTable, ByVal sColumn As String) As Integer
        ' Starting at 0 makes the first new ID -1.
        Dim iMin As Integer = 0
        For Each dr As DataRow In dt.Rows
            ' Deleted rows are skipped because reading their current values raises an error;
            ' positive IDs never lower the minimum. Example: IDs 5, -1 and -3 give -4.
            If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr(sColumn)) AndAlso CInt(dr(sColumn)) < iMin Then iMin = CInt(dr(sColumn))
        Next
        Return iMin - 1
    End Function
#End Region

End Class
