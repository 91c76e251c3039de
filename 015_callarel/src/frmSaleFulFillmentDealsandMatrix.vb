' Lets a user choose a ready-made deal, or a handset and tariff pair, for a sale and passes the
' choice to the form that owns this one. The network, channel, business type, manufacturer and
' connection type selections feed two views: deal panels that CreateDeals builds from the deal
' list service, and a price grid that HandsetTariffMatrixList builds from a compressed matrix
' dataset. Clicking a panel or a priced cell stores the selection in fields and enables OK.
' btnOK_Click, or a double-click, then pushes the products into a connection wizard or a sale
' fulfilment form, creating either one when the owner is neither. Inisettings must run first,
' because it captures the cached product and connection definition tables that the click handlers
' and GetConnectionDefinitionID query.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common

Partial Public Class frmSaleFulFillmentDealsandMatrix
    Inherits frmBase

    ''' <summary>
    ''' Sale limit and minimum margin for the channel, filled through GetStockSite's ByRef outputs
    ''' by the constructors that call it, and left at 0 otherwise.
    ''' </summary>
    Private mdSaleLimit As Decimal
    Private mdMinimumMargin As Decimal
    ''' <summary>
    ''' Channel the sale is made on. It decides which channel item Inisettings ticks, whether the
    ''' matrix tab is kept, which deal channel IsValidDeal accepts, and whether a connection wizard
    ''' is opened.
    ''' </summary>
    Private miSaleChannel As mCommon.SaleOrderChannel
    ''' <summary>
    ''' Stock site passed on to NewSale and to the connection wizard constructor. Only the
    ''' constructor that takes the sale tables sets it.
    ''' </summary>
    Private miStcockSiteID As mCommon.SaleOrderChannel
    ''' <summary>
    ''' When True, products pushed into an owning connection wizard are bracketed by setting
    ''' IsLoadingConnection to True and then back to False.
    ''' </summary>
    Private mbIsEditing As Boolean
    ''' <summary>
    ''' Passed as an integer to each connection wizard this form creates.
    ''' </summary>
    Private mbConnectionProofMandatory As Boolean

    Private mbIsCv2AvsMandetory As Boolean
    Private mbPORecieved As Boolean

    ''' <summary>
    ''' Network and its service provider taken from the selected list item by
    ''' HandsetTariffMatrixList. btnOK_Click reads them for GetConnectionDefinitionID and the
    ''' product pushes.
    ''' </summary>
    Private iNetworkID As Int32
    Private iServiceProviderID As Int32
    Private iHandsetID As Int32
    Private iTariffID As Int32
    Private iProductID As Int32
    Private iCustomerID As Int32
    ''' <summary>
    ''' Products chosen in the matrix. dgv_CellClick sets this to an array holding only the tariff.
    ''' </summary>
    Private iSelectedProductIDs() As Int32
    ''' <summary>
    ''' Handset and tariff figures captured by dgv_CellClick and passed with the product IDs in the
    ''' matrix branch of btnOK_Click.
    ''' </summary>
    Private dHandsetCommission As Decimal
    Private dHandsetCashBack As Decimal
    Private dHandsetPrice As Decimal
    Private dTariffCommission As Decimal
    Private dTariffCashBack As Decimal
    Private dTariffPrice As Decimal
    Private hitRow As Integer = -1
    Private hitCol As Integer = -1
    ''' <summary>
    ''' Whether gross profit is shown. Inisettings reads it from a user right; it is sent to the
    ''' matrix service and decides how CalculateVAT rewrites a cell.
    ''' </summary>
    Private bDisplayGP As Boolean
    ''' <summary>
    ''' Holds the startup lists merged in by Inisettings until HandsetTariffMatrixList replaces it
    ''' with the decompressed matrix dataset.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Matrix bound to dgv. Each row is a handset; hidden data columns come first, then the handset
    ''' name, then one column per tariff. Each tariff column's ExtendedProperties hold the tariff
    ''' ProductID and per-handset values keyed like "Price:&lt;handset ID&gt;".
    ''' </summary>
    Private dtMatrix As DataTable
    ''' <summary>
    ''' This table and the next few reference session cache tables assigned in Inisettings.
    ''' btnOK_Click reassigns dtProduct after refreshing the cache.
    ''' </summary>
    Private dtProduct As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtProductClass As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProductSuppiler As DataTable
    ''' <summary>
    ''' Sale tables received from the caller in the long constructor. This form holds the same
    ''' objects and hands them on to NewSale and to the connection wizard.
    ''' </summary>
    Private dtSaleOrder As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
    Private dtInsurance As DataTable
    Private dtProof As DataTable
    Private dtProofConnection As DataTable
    Private dtProofCustomer As DataTable
    Private dtCreditCheck As DataTable
    Private dtSaleOrderDetailsTemp As DataTable
    ''' <summary>
    ''' Customer details received along with the sale tables and handed on in the same way.
    ''' </summary>
    Private mdsCustomerReturn As System.Data.DataSet
    Private mbExcludeTax As Boolean
    ''' <summary>
    ''' Deal panel clicked last. OK and the availability check act on it while the deals tab is
    ''' shown, and every change of view sets it back to Nothing.
    ''' </summary>
    Private mCustomPanel As CustomDealPanel = Nothing
    Private miSalePersonID As Integer = 0
    ''' <summary>
    ''' Supplier used for deal lists, the matrix, supplier product codes and availability checks.
    ''' </summary>
    Private mTPointSupplierID As Integer
    ''' <summary>
    ''' Written by NewSupplierProductCode. btnOK_Click clears it before opening the supplier product
    ''' dialog and treats a value still blank afterwards as a cancel.
    ''' </summary>
    Private mstrNewSupplierCode As String
    ''' <summary>
    ''' Channel text handed to each new frmSaleFulfillment.
    ''' </summary>
    Private mChannel As String
    ''' <summary>
    ''' Name of the table in the deal list dataset that holds one row per deal.
    ''' </summary>
    Private sListTable As String = "tblDealList"
    Private sizePreviewMaxSize As System.Drawing.Size
    ''' <summary>
    ''' Target size for deal thumbnails. Because it is typed Object, its Width and Height are read
    ''' late bound.
    ''' </summary>
    Private sizeThumbnail As Object = New System.Drawing.Size(75, 75)
    ''' <summary>
    ''' Set from miSaleChannel in Inisettings and lower-cased into the channel error message shown
    ''' by IsValidDeal.
    ''' </summary>
    Private msChannel As String

    ''' <summary>
    ''' Write-only. The value reaches every service call and child form here that takes a supplier.
    ''' </summary>
    Public WriteOnly Property TPointSupplierID() As Integer
        Set(ByVal value As Integer)
            mTPointSupplierID = value
        End Set
    End Property

    ''' <summary>
    ''' The shown code assigns mstrNewSupplierCode only here and in the clears before the supplier
    ''' product dialog, so this setter is the only way a non-blank code gets in.
    ''' </summary>
    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal value As String)
            Try
                mstrNewSupplierCode = value
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End Set
    End Property


    Public WriteOnly Property Channel() As String
        Set(ByVal value As String)
            Try
                mChannel = value
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Designer constructor: channel All, which leaves the channel list enabled in Inisettings. It
    ''' does no stock site lookup and receives no sale tables.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        miSaleChannel = mCommon.SaleOrderChannel.All
        mbIsEditing = False
        miSalePersonID = 0
        mbPORecieved = False

    End Sub

    ''' <summary>
    ''' Reads the channel's sale limit, margin and the two mandatory flags from the session's site
    ''' channels. Only GetStockSite's ByRef outputs are kept.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, Optional ByVal SalePersonID As Integer = 0)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = False
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = False
    End Sub

    ''' <summary>
    ''' Same as the previous constructor, with edit mode and the PO received flag added.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, ByVal IsEditing As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = IsEditing
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
    End Sub

    ''' <summary>
    ''' Also records the customer, whose details are fetched from the service when a connection
    ''' wizard is opened.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, ByVal CustomerID As Int32, ByVal IsEditing As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = IsEditing
        iCustomerID = CustomerID
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
    End Sub

    ''' <summary>
    ''' Used when a sale is already in progress. The caller's tables are stored by reference, so
    ''' products pushed into the sale land in them. GetStockSite is not called here: the proof flag
    ''' comes from the argument, and sale limit and margin stay 0.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, ByVal StcockSiteID As Integer, ByRef SaleOrderTable As DataTable, ByRef SaleOrderDetailTable As DataTable, ByRef SaleOrderItemTable As DataTable, ByRef ConnectionTable As DataTable, ByRef ConnectionComponentTable As DataTable, ByRef ConnectionComponentCommission As DataTable, ByRef ConnectionComponentCashBack As DataTable, ByRef InsuranceTable As DataTable, ByRef ProofTable As DataTable, ByRef ProofConnectionTable As DataTable, ByRef ProofCustomerTable As DataTable, ByRef CustomerDetail As DataSet, ByRef CreditCheckTable As DataTable, ByRef SaleOrderDetailsTempTable As DataTable, ByVal CustomerID As Integer, ByVal ExcludeTax As Boolean, ByVal IsConnectionProofMandatory As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        miSaleChannel = SaleChannel
        miStcockSiteID = CType(StcockSiteID, mCommon.SaleOrderChannel)
        dtSaleOrder = SaleOrderTable
        dtSaleOrderDetail = SaleOrderDetailTable
        dtSaleOrderItem = SaleOrderItemTable
        dtConnection = ConnectionTable
        dtConnectionComponent = ConnectionComponentTable
        dtConnectionComponentCommission = ConnectionComponentCommission
        dtConnectionComponentCashBack = ConnectionComponentCashBack
        dtInsurance = InsuranceTable
        dtProof = ProofTable
        dtProofConnection = ProofConnectionTable
        dtProofCustomer = ProofCustomerTable
        mdsCustomerReturn = CustomerDetail
        dtCreditCheck = CreditCheckTable
        dtSaleOrderDetailsTemp = SaleOrderDetailsTempTable
        iCustomerID = CustomerID
        mbExcludeTax = ExcludeTax
        mbConnectionProofMandatory = IsConnectionProofMandatory
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
    End Sub

    ''' <summary>
    ''' Labels the tax checkbox from translated text plus the session's tax name, then loads
    ''' everything through Inisettings.
    ''' </summary>
    Private Sub frmDealsandMatrix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.chkIncludingVAT.Text = Calritro.View.Common.mCommon.TranslateText("Display price including", "") & " " & mCommon.sVATText
            Call Inisettings()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Reloads only the content of the visible tab, then stamps that view's Tag with the network
    ''' ID. A later tab switch compares against that Tag to tell whether the other view is stale.
    ''' </summary>
    Private Sub lstNetwork_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNetwork.SelectedIndexChanged
        Try

            If tcDealsandMatrix.SelectedIndex = 0 Then
                Call Me.CreateDeals()
                fcpDeal.Tag = CType(lstNetwork.SelectedItem, cListItems).ID
            Else
                Call Me.HandsetTariffMatrixList()
                dgv.Tag = CType(lstNetwork.SelectedItem, cListItems).ID
            End If
            ' The logo and the OK state are reset whichever tab is active.
            Call DisplayLogo()
            btnOK.Enabled = False
            mCustomPanel = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the matrix depends on this filter, and with no network chosen there is nothing to
    ''' reload.
    ''' </summary>
    Private Sub cboBusinessType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBusinessType.SelectedIndexChanged
        If lstNetwork.SelectedIndex <> -1 Then Call Me.HandsetTariffMatrixList()
        btnOK.Enabled = False
        mCustomPanel = Nothing

    End Sub

    Private Sub cboManufacture_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboManufacture.SelectedIndexChanged
        If lstNetwork.SelectedIndex <> -1 Then Call Me.HandsetTariffMatrixList()
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    ''' <summary>
    ''' Rewrites the prices already in dtMatrix in place instead of reloading. Ticking the box adds
    ''' tax to each price; unticking it takes the tax out.
    ''' </summary>
    Private Sub chkIncludingVAT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludingVAT.CheckedChanged
        If chkIncludingVAT.Checked Then
            Call Me.CalculateVAT(dtMatrix, True)
        Else
            Call Me.CalculateVAT(dtMatrix, False)
        End If
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    ''' <summary>
    ''' HandsetTariffMatrixList exits by itself when no network is selected, so this handler needs
    ''' no check.
    ''' </summary>
    Private Sub cboConnectionType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboConnectionType.SelectedIndexChanged
        Call Me.HandsetTariffMatrixList()
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub chkHideUnavailableHandset_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHideUnavailableHandset.CheckedChanged
        Call Me.HandsetTariffMatrixList()
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    ''' <summary>
    ''' Shows the channel panel for deals or the type filters for the matrix, and reloads a view
    ''' only when its Tag differs from the selected network. With no network selected, reading the
    ''' ID throws, and the empty Catch leaves the panels already switched.
    ''' </summary>
    Private Sub tcDealsandMatrix_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcDealsandMatrix.SelectedIndexChanged
        Try
            If tcDealsandMatrix.SelectedIndex = 0 Then
                pnlChannel.Visible = True
                pnlTypes.Visible = False
                btnCheckAvailability.Visible = True
                If fcpDeal.Tag <> CType(lstNetwork.SelectedItem, cListItems).ID Then
                    Call Me.CreateDeals()
                    fcpDeal.Tag = CType(lstNetwork.SelectedItem, cListItems).ID
                End If
            Else
                pnlChannel.Visible = False
                pnlTypes.Visible = True
                btnOK.Visible = True
                btnCheckAvailability.Visible = True
                If dgv.Tag <> CType(lstNetwork.SelectedItem, cListItems).ID Then
                    Call Me.HandsetTariffMatrixList()
                    dgv.Tag = CType(lstNetwork.SelectedItem, cListItems).ID
                End If

            End If
            btnOK.Enabled = False
            mCustomPanel = Nothing
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Repeats the panel switching of the SelectedIndexChanged handler without reloading either
    ''' view.
    ''' </summary>
    Private Sub tcDealsandMatrix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tcDealsandMatrix.KeyPress
        If tcDealsandMatrix.SelectedIndex = 0 Then
            pnlChannel.Visible = True
            pnlTypes.Visible = False
            btnCheckAvailability.Visible = True

        Else
            pnlChannel.Visible = False
            pnlTypes.Visible = True
            btnCheckAvailability.Visible = True

        End If
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    ''' <summary>
    ''' Captures everything btnOK_Click needs from the clicked cell. The handset comes from the
    ''' binding's current row. The tariff comes from the clicked column, whose ExtendedProperties
    ''' carry the tariff ID and per-handset values keyed by the row's handset ProductID.
    ''' </summary>
    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If e.RowIndex = -1 And e.ColumnIndex < 5 Then Exit Sub
            Dim cm As CurrencyManager = CType(BindingContext(dtMatrix.DefaultView), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim ColumnName As String = dgv.Columns(e.ColumnIndex).HeaderText
            Dim column As DataColumn = dtMatrix.Columns(ColumnName)
            ' Only the tariff ID goes into the array; the handset ID is kept separately in
            ' iHandsetID.
            iSelectedProductIDs = New Int32() {CType(column.ExtendedProperties("ProductID"), Int32)}
            iTariffID = CType(column.ExtendedProperties("ProductID"), Int32)
            ' Commission falls back in this order: the column's "Commission:<id>" entry for this
            ' handset, then CountryCommission unless DBNull, then CategoryCommission unless
            ' DBNull, then 0. For handset 42 with no "Commission:42" entry, a DBNull
            ' CountryCommission and a CategoryCommission of 3.5, the result is 3.5.
            dTariffCommission = CDec(IIf(column.ExtendedProperties("Commission:" & drv.Item("ProductID")) Is Nothing, IIf(IsDBNull(column.ExtendedProperties("CountryCommission")), IIf(IsDBNull(column.ExtendedProperties("CategoryCommission")), 0, column.ExtendedProperties("CategoryCommission")), column.ExtendedProperties("CountryCommission")), column.ExtendedProperties("Commission:" & drv.Item("ProductID"))))
            ' Cash back uses the handset's "CashBack:<id>" entry, otherwise the column's CashBack
            ' unless DBNull, otherwise 0.
            dTariffCashBack = CDec(IIf(column.ExtendedProperties("CashBack:" & drv.Item("ProductID")) Is Nothing, IIf(IsDBNull(column.ExtendedProperties("CashBack")), 0, column.ExtendedProperties("CashBack")), column.ExtendedProperties("CashBack:" & drv.Item("ProductID"))))
            iHandsetID = CType(drv.Item("ProductID"), Int32)
            ' Handset commission comes from the row itself: CountryCommission, otherwise
            ' CategoryCommission, otherwise 0.
            dHandsetCommission = CDec(IIf(IsDBNull(drv.Item("CountryCommission")), IIf(IsDBNull(drv.Item("CategoryCommission")), 0, drv.Item("CategoryCommission")), drv.Item("CountryCommission")))
            ' A missing "Price:<id>" entry gives a handset price of 0.
            dHandsetPrice = CDec(IIf(column.ExtendedProperties("Price:" & drv.Item("ProductID")) Is Nothing, 0, column.ExtendedProperties("Price:" & drv.Item("ProductID"))))

            ' "n/a" marks a handset and tariff pair with no offer. Columns 0 to 5 are hidden data
            ' columns and column 6 is the handset name, so only a priced cell to their right
            ' enables OK.
            If e.ColumnIndex > 6 And e.RowIndex <> -1 And dgv.Item(e.ColumnIndex, e.RowIndex).Value <> "n/a" Then
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
                mCustomPanel = Nothing
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' A double-click acts like OK only when the click before it enabled OK, which happens on a
    ''' priced tariff cell.
    ''' </summary>
    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If btnOK.Enabled Then Call btnOK_Click(btnOK, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Columns above 5 include the handset name column, so hovering a handset name also shows the
    ''' pair tooltip. Title starts empty and GetCellToolTip fills it ByRef.
    ''' </summary>
    Private Sub dgv_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellMouseEnter
        Dim Title As String
        Try
            If e.ColumnIndex > 5 And e.RowIndex <> -1 And dgv.Item(e.ColumnIndex, e.RowIndex).Value <> "n/a" Then
                ToolTip1.SetToolTip(dgv, GetCellToolTip(e.ColumnIndex, e.RowIndex, Title))
                ToolTip1.ToolTipTitle = Title
            End If
        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the text stops the previous cell's tooltip from carrying over to the next cell.
    ''' </summary>
    Private Sub dgv_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellMouseLeave
        ToolTip1.SetToolTip(dgv, "")
    End Sub

    ''' <summary>
    ''' On the deals tab with a panel selected, the deal is fetched again, validated, and its items
    ''' are pushed to the owner. Otherwise the matrix selection captured by dgv_CellClick is used.
    ''' The form closes at the end unless a check exits early.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If tcDealsandMatrix.SelectedIndex = 0 And Not mCustomPanel Is Nothing Then
                Dim oPanel As CustomDealPanel
                oPanel = mCustomPanel
                Dim DealID As Int32 = CType(oPanel.Tag, Int32)
                Dim DSDeals As DataSet
                ' When IsValidDeal refuses the deal it shows its own message, nothing is pushed
                ' and no result is set, though the Close at the end of the method still runs.
                If IsValidDeal(DealID, DSDeals) Then
                    Dim iDealServiceProviderID As Integer
                    ' An owning connection wizard receives the deal's items directly.
                    ' NonConnectanleItems and the OK result are set even when the deal has no
                    ' connection definition.
                    If TypeOf Me.SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then
                        ' A null ConnectionDefinitionID counts as 0, meaning a deal without a
                        ' connection.
                        If IIf(IsDBNull(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")), 0, DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")) > 0 Then
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ConnectionDefinitionID = CType(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"), Integer)
                            ' The definition's ServiceProviderID is what the ProductIDs calls below receive.
                            iDealServiceProviderID = CType(dtConnectionDefinition.Select("ConnectionDefinitionID =" & DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"))(0)("ServiceProviderID"), Integer)

                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).DealID = CType(DSDeals.Tables("tblDeal").Rows(0)("DealID"), Integer)
                            ' A 565
                            Dim dr1 As DataRow
                            ' Items are pushed in three passes by ProductTypeID: 2 or 3 first,
                            ' then 1, then every other type. Each pass takes only connection
                            ' items, in deal item row order.
                            For Each dr1 In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                                Dim ProductID As Integer = CType(dr1("ProductID"), Integer)
                                ' -1 is passed when the item has no cash back.
                                Dim dCashBack1 As Decimal = -1
                                ' End A 565
                                If Not IsDBNull(dr1("CashBack")) Then dCashBack1 = CType(dr1("CashBack"), Decimal)

                                ' In edit mode each push in this pass is flagged as loading an
                                ' existing connection, and the flag is cleared straight after.
                                If mbIsEditing Then CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = True
                                ' A 565
                                CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr1("Price")), dCashBack1, iDealServiceProviderID, 2, -1, CInt(dr1("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = False
                            Next
                            Dim dr As DataRow
                            For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")

                                Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                                Dim dCashBack As Decimal = -1
                                ' Type 1 items need a supplier product code for this supplier. If
                                ' none exists, the supplier product dialog opens. A code still
                                ' blank afterwards ends the click with the form open, and the
                                ' items from the earlier pass are already pushed.
                                mstrNewSupplierCode = ""
                                If GetSuppilerProductDetails(ProductID).Trim.Equals("") Then
                                    AddSupplierProductDetails(ProductID, False)
                                    If mstrNewSupplierCode.Trim.Equals("") Then Exit Sub
                                End If

                                If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID, 1, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}

                            Next
                            For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                                Dim nProductTypeID As Integer = CType(dr("ProductTypeID"), Integer)
                                Dim dCashBack As Decimal = -1
                                If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                ' Items of every other type are also shown through
                                ' DisplayConnectionComponentData, with the same price, deal item
                                ' and cash back.
                                CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID, nProductTypeID, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).DisplayConnectionComponentData(ProductID, CDec(dr("Price")), CInt(dr("DealItemID")), dCashBack)

                            Next

                        End If
                        ' Items whose bConnectionItem is null or 0 are handed over as a row array,
                        ' separate from the connection.
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).NonConnectanleItems = DSDeals.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK

                    ElseIf TypeOf Me.SalestarOwner Is frmB2BConnectionWizard Then
                        ' do nothing for now
                    Else
                        ' For any other owner, a sale fulfilment form is first made the owner if
                        ' it is not one already. bShowSaleScreen then goes to the wizard to mark
                        ' that the sale form was created here.
                        Dim bShowSaleScreen As Boolean = False

                        If Not TypeOf Me.SalestarOwner Is frmSaleFulfillment Then

                            Dim oSaleFulFillment As New frmSaleFulfillment(mChannel)
                            oSaleFulFillment.StartPosition = FormStartPosition.CenterScreen
                            ' Show followed by Hide runs the new form's Load handling before
                            ' NewSale fills it with this sale's tables, without leaving it on
                            ' screen.
                            oSaleFulFillment.Show()
                            oSaleFulFillment.Hide()
                            oSaleFulFillment.NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)

                            Me.SalestarOwner = oSaleFulFillment
                            bShowSaleScreen = True
                        End If

                        ' A deal with no connection definition goes to the sale form as plain
                        ' products.
                        If IIf(IsDBNull(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")), 0, DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")) = 0 Then ' if it is not connection deals
                            Dim drDealItem As DataRow
                            For Each drDealItem In DSDeals.Tables("tblDealItem").Rows
                                ' Each item works on a copy of the product cache table, so setting
                                ' SellingPrice to the deal price leaves the cached price
                                ' unchanged. A product missing from the cache is fetched by
                                ' UpdateProductCache and looked up again.
                                Dim dtProductSelected As DataTable = dtProduct.Copy
                                Dim drsresult() As DataRow = dtProductSelected.Select("ProductID =" & drDealItem("ProductID"))
                                If drsresult.Length <= 0 Then
                                    If mCommon.UpdateProductCache(drDealItem("ProductID")) Then
                                        dtProductSelected = dtProduct.Copy
                                        drsresult = dtProductSelected.Select("ProductID =" & drDealItem("ProductID"))
                                    End If
                                End If
                                drsresult(0)("SellingPrice") = drDealItem("Price")
                                ' The matching rows are passed together with the item's quantity,
                                ' deal ID and deal item ID.
                                CType(SalestarOwner, frmSaleFulfillment).SelectedProducts(CInt(drDealItem("Quantity")), CInt(drDealItem("DealID")), CInt(drDealItem("DealItemID"))) = drsresult
                            Next
                        Else ' if it is Connection Deal 
                            ' Only the retail and the two call centre channels open a connection
                            ' wizard. For any other channel a connection deal adds nothing, but
                            ' the form still closes.
                            Select Case miSaleChannel
                                Case mCommon.SaleOrderChannel.Retail, mCommon.SaleOrderChannel.CallCentre, mCommon.SaleOrderChannel.ExternalCallCentre
                                    ' The wizard receives the same sale tables this form holds,
                                    ' the stock site, and the proof flag as an integer.
                                    Dim frmCon As New frmCallCentreFullfillmentConnectionWizard(mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, CInt(mbConnectionProofMandatory), dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bShowSaleScreen, False, miSalePersonID, Nothing, 0)


                                    ' For a known customer, the service is authenticated with the
                                    ' session credentials, and the first customer row is passed to
                                    ' the wizard through its default property.
                                    If iCustomerID > 0 Then
                                        Dim oWindowService As New Calritro.View.Common.ws.cSalestarAuthentication
                                        oWindowService.UserName = cSession.UserName
                                        oWindowService.Password = cSession.Password
                                        oWS.cSalestarAuthenticationValue = oWindowService
                                        frmCon(True) = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                    End If

                                    frmCon.TPointSupplierID = mTPointSupplierID
                                    ' The service provider comes from the cached connection
                                    ' definition that matches the deal. The Select must find a
                                    ' row, or the indexer throws into the Catch.
                                    Dim iDealServiceProviderID1 As Integer = CType(dtConnectionDefinition.Select("ConnectionDefinitionID =" & DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"))(0)("ServiceProviderID"), Integer)

                                    frmCon.DealID = CType(DSDeals.Tables("tblDeal").Rows(0)("DealID"), Integer)
                                    ' A 565
                                    Dim dr1 As DataRow
                                    For Each dr1 In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")

                                        Dim ProductID As Integer = CType(dr1("ProductID"), Integer)

                                        Dim dCashBack1 As Decimal = -1


                                        If Not IsDBNull(dr1("CashBack")) Then dCashBack1 = CType(dr1("CashBack"), Decimal)
                                        ' A 565
                                        frmCon.ProductIDs(-1, CDec(dr1("Price")), dCashBack1, iDealServiceProviderID1, 2, -1, CInt(dr1("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                    Next
                                    Dim dr As DataRow
                                    For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                                        Dim ProductID As Integer = CType(dr("ProductID"), Integer)

                                        Dim dCashBack As Decimal = -1

                                        mstrNewSupplierCode = ""
                                        If GetSuppilerProductDetails(ProductID).Trim.Equals("") Then
                                            AddSupplierProductDetails(ProductID, False)
                                            If mstrNewSupplierCode.Trim.Equals("") Then Exit Sub
                                        End If

                                        If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                        frmCon.ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID1, 1, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}

                                    Next
                                    For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                        Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                                        Dim nProductTypeID As Integer = CType(dr("ProductTypeID"), Integer)
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                        frmCon.ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID1, nProductTypeID, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                        frmCon.DisplayConnectionComponentData(ProductID, CDec(dr("Price")), CInt(dr("DealItemID")), dCashBack)
                                    Next
                                    frmCon.NonConnectanleItems = DSDeals.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                    frmCon.SalestarOwner = Me.SalestarOwner
                                    frmCon.StartPosition = FormStartPosition.CenterScreen
                                    ' Show is non-modal, so this form closes while the wizard
                                    ' stays open, owned by this form's owner.
                                    frmCon.Show()
                            End Select

                        End If
                    End If
                    Me.Close()
                End If

            Else
                ' The product rows for the chosen handset and tariff are refreshed first. A failed
                ' refresh ends the click with the form open.
                If iHandsetID > 0 Then
                    If Not mCommon.UpdateProductCache(iHandsetID) Then Exit Sub 'Get latest information if required
                End If
                If iTariffID > 0 Then
                    If Not mCommon.UpdateProductCache(iTariffID) Then Exit Sub 'Get latest information if required
                End If

                ' Read again after the refreshes, so the Select below sees the current cache
                ' table.
                dtProduct = cSession.dsCache.Tables("tblProduct")
                ' The handset must be in the cache; otherwise the (0) index throws into the Catch.
                Dim drHandset As DataRow = dtProduct.Select("ProductID=" + iHandsetID.ToString)(0)
                Dim CostCode As String = drHandset.Item("ProductCode") & " - " & drHandset.Item("Name")

                ' As for deal handsets: with no supplier product code, a code still blank after
                ' the dialog ends the click.
                mstrNewSupplierCode = ""
                If GetSuppilerProductDetails(iHandsetID).Trim.Equals("") Then
                    AddSupplierProductDetails(iHandsetID, False)
                    If mstrNewSupplierCode.Trim.Equals("") Then Exit Sub
                End If

                ' A connection definition must cover both the handset's and the tariff's product
                ' classes on this network and service provider. Without one the click ends
                ' silently and the form stays open.
                Dim iConnectionDefinitionID As Integer = GetConnectionDefinitionID(iNetworkID, iServiceProviderID)
                If iConnectionDefinitionID = 0 Then
                    Exit Sub
                End If
                If iSelectedProductIDs.Length > 0 Then ' If SelectedProduct(s) is/are available then redirect to Sale Screen and return SelectedProducts
                    If TypeOf Me.SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then

                        ' The tariff is pushed before the handset. Each carries its own
                        ' commission, price and cash back from dgv_CellClick, plus the network's
                        ' service provider.
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ConnectionDefinitionID = iConnectionDefinitionID ' Returns selected ConnectionDefinitionID 

                        If mbIsEditing Then CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = True
                        ' New Cashback & Commission calculation for Mix connection
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iTariffID}
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = False
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(dHandsetCommission, dHandsetPrice, dHandsetCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iHandsetID}

                        Me.DialogResult = System.Windows.Forms.DialogResult.OK

                        ' A 565
                    ElseIf TypeOf Me.SalestarOwner Is frmB2BConnectionWizard Then
                        ' do nothing for now
                    Else
                        ' Same owner set-up as in the deal path, except that here the new form
                        ' becomes the owner before it is shown and hidden.
                        Dim bShowSaleScreen As Boolean = False
                        If Not TypeOf Me.SalestarOwner Is frmSaleFulfillment Then
                            Me.SalestarOwner = New frmSaleFulfillment(mChannel)
                            CType(Me.SalestarOwner, frmSaleFulfillment).StartPosition = FormStartPosition.CenterScreen
                            CType(Me.SalestarOwner, frmSaleFulfillment).Show()
                            CType(Me.SalestarOwner, frmSaleFulfillment).Hide()
                            bShowSaleScreen = True
                            CType(Me.SalestarOwner, frmSaleFulfillment).NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)
                        End If

                        ' Here the wizard is opened modally and disposed when it closes, unlike
                        ' the deal path, which shows it non-modally.
                        Select Case miSaleChannel
                            Case mCommon.SaleOrderChannel.Retail, mCommon.SaleOrderChannel.CallCentre, mCommon.SaleOrderChannel.ExternalCallCentre
                                Dim frmCon As New frmCallCentreFullfillmentConnectionWizard(mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, CInt(mbConnectionProofMandatory), dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bShowSaleScreen, False, miSalePersonID, Nothing, 0)

                                frmCon.TPointSupplierID = mTPointSupplierID
                                frmCon.ConnectionDefinitionID = iConnectionDefinitionID
                                frmCon.ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iTariffID}
                                frmCon.ProductIDs(dHandsetCommission, dHandsetPrice, dHandsetCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iHandsetID}
                                ' DialogResult is set before the wizard opens, so this form's
                                ' result is OK whatever happens in the wizard.
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK

                                frmCon.SalestarOwner = Me.SalestarOwner
                                frmCon.StartPosition = FormStartPosition.CenterScreen

                                If iCustomerID > 0 Then
                                    Dim oWindowService As New Calritro.View.Common.ws.cSalestarAuthentication
                                    oWindowService.UserName = cSession.UserName
                                    oWindowService.Password = cSession.Password
                                    oWS.cSalestarAuthenticationValue = oWindowService
                                    frmCon(True) = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                End If
                                frmCon.ShowDialog()
                                frmCon.Dispose()
                        End Select

                    End If
                End If
            End If

            ' Reached by every path that does not exit early, including a refused deal and a B2B
            ' owner.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Single click on a deal panel: remembers the panel for OK and for the availability check.
    ''' </summary>
    Private Sub ClickButton(ByVal sender As Object, ByVal e As EventArgs)

        Try
            mCustomPanel = CType(sender, CustomDealPanel)
            btnOK.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking a deal panel runs the same push as OK on the deals tab, with two
    ''' differences. Type 1 items are pushed without the supplier product code check, and the form
    ''' closes only when IsValidDeal accepts the deal.
    ''' </summary>
    Private Sub DoubleClickButton(ByVal sender As Object, ByVal e As EventArgs)
        Try

            Dim oPanel As CustomDealPanel
            oPanel = CType(sender, CustomDealPanel)
            Dim DealID As Int32 = CType(oPanel.Tag, Int32)
            Dim DSDeals As DataSet
            If IsValidDeal(DealID, DSDeals) Then
                Dim iDealServiceProviderID As Integer
                If TypeOf Me.SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then
                    If IIf(IsDBNull(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")), 0, DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")) > 0 Then
                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ConnectionDefinitionID = CType(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"), Integer)
                        iDealServiceProviderID = CType(dtConnectionDefinition.Select("ConnectionDefinitionID =" & DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"))(0)("ServiceProviderID"), Integer)

                        CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).DealID = CType(DSDeals.Tables("tblDeal").Rows(0)("DealID"), Integer)
                        ' A 565
                        Dim dr1 As DataRow
                        For Each dr1 In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                            Dim ProductID As Integer = CType(dr1("ProductID"), Integer)
                            Dim dCashBack1 As Decimal = -1
                            ' End A 565
                            If Not IsDBNull(dr1("CashBack")) Then dCashBack1 = CType(dr1("CashBack"), Decimal)

                            If mbIsEditing Then CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = True
                            ' A 565
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr1("Price")), dCashBack1, iDealServiceProviderID, 2, -1, CInt(dr1("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).IsLoadingConnection = False
                        Next
                        Dim dr As DataRow
                        For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")

                            Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                            Dim dCashBack As Decimal = -1
                            If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID, 1, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}

                        Next
                        For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                            Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                            Dim nProductTypeID As Integer = CType(dr("ProductTypeID"), Integer)
                            Dim dCashBack As Decimal = -1
                            If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID, nProductTypeID, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                            CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).DisplayConnectionComponentData(ProductID, CDec(dr("Price")), CInt(dr("DealItemID")), dCashBack)

                        Next

                    End If
                    CType(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).NonConnectanleItems = DSDeals.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK

                ElseIf TypeOf Me.SalestarOwner Is frmB2BConnectionWizard Then
                    ' do nothing for now
                Else
                    Dim bShowSaleScreen As Boolean = False

                    If Not TypeOf Me.SalestarOwner Is frmSaleFulfillment Then

                        Dim oSaleFulFillment As New frmSaleFulfillment(mChannel)
                        oSaleFulFillment.StartPosition = FormStartPosition.CenterScreen
                        oSaleFulFillment.Show()
                        oSaleFulFillment.Hide()
                        oSaleFulFillment.NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)

                        Me.SalestarOwner = oSaleFulFillment
                        bShowSaleScreen = True
                    End If

                    If IIf(IsDBNull(DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")), 0, DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID")) = 0 Then ' if it is not connection deals
                        Dim drDealItem As DataRow
                        For Each drDealItem In DSDeals.Tables("tblDealItem").Rows
                            Dim dtProductSelected As DataTable = dtProduct.Copy
                            Dim drsresult() As DataRow = dtProductSelected.Select("ProductID =" & drDealItem("ProductID"))
                            If drsresult.Length <= 0 Then
                                If mCommon.UpdateProductCache(drDealItem("ProductID")) Then
                                    dtProductSelected = dtProduct.Copy
                                    drsresult = dtProductSelected.Select("ProductID =" & drDealItem("ProductID"))
                                End If
                            End If
                            drsresult(0)("SellingPrice") = drDealItem("Price")
                            CType(SalestarOwner, frmSaleFulfillment).SelectedProducts(CInt(drDealItem("Quantity")), CInt(drDealItem("DealID")), CInt(drDealItem("DealItemID"))) = drsresult
                        Next
                    Else ' if it is Connection Deal 
                        Select Case miSaleChannel
                            Case mCommon.SaleOrderChannel.Retail, mCommon.SaleOrderChannel.CallCentre, mCommon.SaleOrderChannel.ExternalCallCentre
                                Dim frmCon As New frmCallCentreFullfillmentConnectionWizard(mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, CInt(mbConnectionProofMandatory), dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bShowSaleScreen, False, miSalePersonID, Nothing, 0)


                                If iCustomerID > 0 Then
                                    Dim oWindowService As New Calritro.View.Common.ws.cSalestarAuthentication
                                    oWindowService.UserName = cSession.UserName
                                    oWindowService.Password = cSession.Password
                                    oWS.cSalestarAuthenticationValue = oWindowService
                                    frmCon(True) = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                End If

                                frmCon.TPointSupplierID = mTPointSupplierID
                                Dim iDealServiceProviderID1 As Integer = CType(dtConnectionDefinition.Select("ConnectionDefinitionID =" & DSDeals.Tables("tblDeal").Rows(0)("ConnectionDefinitionID"))(0)("ServiceProviderID"), Integer)

                                frmCon.DealID = CType(DSDeals.Tables("tblDeal").Rows(0)("DealID"), Integer)
                                ' A 565
                                Dim dr1 As DataRow
                                For Each dr1 In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")

                                    Dim ProductID As Integer = CType(dr1("ProductID"), Integer)

                                    Dim dCashBack1 As Decimal = -1


                                    If Not IsDBNull(dr1("CashBack")) Then dCashBack1 = CType(dr1("CashBack"), Decimal)
                                    ' A 565
                                    frmCon.ProductIDs(-1, CDec(dr1("Price")), dCashBack1, iDealServiceProviderID1, 2, -1, CInt(dr1("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                Next
                                Dim dr As DataRow
                                For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                                    Dim ProductID As Integer = CType(dr("ProductID"), Integer)

                                    Dim dCashBack As Decimal = -1
                                    If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                    frmCon.ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID1, 1, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}

                                Next
                                For Each dr In DSDeals.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                    Dim ProductID As Integer = CType(dr("ProductID"), Integer)
                                    Dim nProductTypeID As Integer = CType(dr("ProductTypeID"), Integer)
                                    Dim dCashBack As Decimal = -1
                                    If Not IsDBNull(dr("CashBack")) Then dCashBack = CType(dr("CashBack"), Decimal)
                                    frmCon.ProductIDs(-1, CDec(dr("Price")), dCashBack, iDealServiceProviderID1, nProductTypeID, -1, CInt(dr("DealItemID")), -1, -1, -1, -1, -1) = New Integer() {ProductID}
                                    frmCon.DisplayConnectionComponentData(ProductID, CDec(dr("Price")), CInt(dr("DealItemID")), dCashBack)
                                Next
                                frmCon.NonConnectanleItems = DSDeals.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                frmCon.SalestarOwner = Me.SalestarOwner
                                frmCon.StartPosition = FormStartPosition.CenterScreen
                                frmCon.Show()
                        End Select

                    End If
                End If
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' On the deals tab the check is for the selected deal, with product 0. On the matrix tab it is
    ''' for the handset in the current grid row, with deal -1. The deals tab with no panel selected
    ''' does nothing.
    ''' </summary>
    Private Sub btnCheckAvailability_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckAvailability.Click
        Dim frmCheckAvailability As frmCheckAvalibilty
        Try

            Me.Cursor = Cursors.WaitCursor
            If tcDealsandMatrix.SelectedIndex = 0 And Not mCustomPanel Is Nothing Then
                Dim oPanel As CustomDealPanel
                oPanel = mCustomPanel
                Dim DealID As Int32 = CType(oPanel.Tag, Int32)
                frmCheckAvailability = New frmCheckAvalibilty(mTPointSupplierID, 0, DealID)
                frmCheckAvailability.SalestarOwner = Me

                frmCheckAvailability.StartPosition = FormStartPosition.CenterParent

                frmCheckAvailability.ShowDialog()
                frmCheckAvailability.Dispose()
            ElseIf tcDealsandMatrix.SelectedIndex <> 0 Then
                ' An empty or unloaded matrix has no current row to read.
                If dtMatrix Is Nothing OrElse dtMatrix.Rows.Count = 0 Then
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
                Dim cm As CurrencyManager = CType(BindingContext(dtMatrix.DefaultView), CurrencyManager)
                Dim drv As DataRowView = CType(cm.Current, DataRowView)
                Dim Prouct_ID As Integer = CType(drv("ProductID"), Integer)
                frmCheckAvailability = New frmCheckAvalibilty(mTPointSupplierID, Prouct_ID, -1)
                frmCheckAvailability.SalestarOwner = Me
                frmCheckAvailability.StartPosition = FormStartPosition.CenterParent

                frmCheckAvailability.ShowDialog()
                frmCheckAvailability.Dispose()
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the deal panels for the selected network and the ticked channels from the deal list
    ''' service. Old panels and their images are disposed before new ones are added, and each new
    ''' panel gets handlers that select or open its deal.
    ''' </summary>
    Private Sub CreateDeals()
        Dim iCount As Integer
        Try
            Dim fntDescription As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim fntTitle As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim fntPrice As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim fntGP As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim sChannels As String = ""
            ' Same user right that sets bDisplayGP in Inisettings; here it decides whether each
            ' panel shows GP.
            Dim bShowGP As Boolean = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)

            ' The channel list is built from the ticked items.
            For Each iIndex As Integer In clbChannels.CheckedIndices
                sChannels = sChannels & CType(clbChannels.Items(iIndex), cListItems).ID.ToString & ","
            Next
            ' Ticked channels 3 and 5 give "3,5," and the trailing comma is cut to leave "3,5".
            ' With nothing ticked, "-99" is sent instead.
            If sChannels.Trim.Length <> 0 Then
                sChannels = Mid(sChannels, 1, Len(sChannels) - 1)
            Else
                sChannels = "-99"
            End If

            Dim oNetwork As cListItems = CType(lstNetwork.SelectedItem, cListItems)
            Dim dsDeals As DataSet = oWS.LatestDealListForSupplier(cSession.DealerCode, 0, oNetwork.ID, 0, 0, sChannels, True, False, mTPointSupplierID)
            ' Walking backwards keeps the remaining indexes valid while controls are disposed.
            ' Each panel's handset image is disposed explicitly before the panel itself.
            For i As Integer = fcpDeal.Controls.Count - 1 To 0 Step -1
                If TypeOf fcpDeal.Controls(i) Is CustomDealPanel AndAlso CType(fcpDeal.Controls(i), CustomDealPanel).HandsetImage IsNot Nothing Then CType(fcpDeal.Controls(i), CustomDealPanel).HandsetImage.Dispose()
                fcpDeal.Controls(i).Dispose()
            Next
            fcpDeal.Controls.Clear()

            For Each drDeal As DataRow In dsDeals.Tables(sListTable).Rows
                iCount += 1
                Dim oPanel As New CustomDealPanel
                ' A zero total selects the "with free" background.
                If Val(drDeal("Total")) <> 0 Then
                    oPanel.BackgroundImage = WinResourceFile.deals_bg
                Else
                    oPanel.BackgroundImage = WinResourceFile.deals_bg_with_free
                End If
                oPanel.BackgroundImageLayout = ImageLayout.Center
                oPanel.DealDescription = drDeal("Description").ToString
                oPanel.DealDescriptionFont = fntDescription
                ' A Total of 12.5 is formatted as the currency symbol, a space and 12.50.
                oPanel.DealPrice = Format(drDeal("Total"), cSession.CurrencySymbol & " #0.00")
                oPanel.DealPriceFont = fntPrice
                oPanel.DealTitle = drDeal("Name").ToString
                oPanel.DealTitleFont = fntTitle
                ' The DealID is stored as text; btnOK_Click and DoubleClickButton convert it back
                ' with CType.
                oPanel.Tag = drDeal("DealID").ToString
                oPanel.BackgroundImageSelected = WinResourceFile.deals_selected_bg
                oPanel.DealDescriptionColor = Color.DeepSkyBlue
                oPanel.DealPriceColor = Color.Red
                oPanel.DealTitleColor = Color.White
                If bShowGP Then
                    oPanel.DealGP = "GP: " & Format(drDeal("GP"), "#0.00")
                    oPanel.DealGPColor = Color.BlueViolet
                    oPanel.DealGPFont = fntGP
                End If

                ' Only deal images that have a picture are used. Each is decoded, cloned, resized
                ' to the thumbnail size and read back as a bitmap. Each new thumbnail replaces and
                ' disposes the previous one, so the panel ends up with the last image's thumbnail.
                Dim drImages() As DataRow = dsDeals.Tables("tblDealImage").Select(" BasicPicture is not null and DealID =" & drDeal("DealID").ToString)
                If drImages.Length <> 0 Then
                    For Each drImage As DataRow In drImages
                        Dim imgHandset As System.Drawing.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(CType(drImage("BasicPicture"), Byte())))
                        Dim imgClone As System.Drawing.Image = CType(imgHandset.Clone, System.Drawing.Image)
                        Dim byteThumbnail() As Byte = BelraTix.Images.ResizeImage(imgClone, CInt(sizeThumbnail.Width), CInt(sizeThumbnail.Height), True, 75)
                        imgClone.Dispose()
                        imgHandset.Dispose()
                        Dim bmpThumbnail As New System.Drawing.Bitmap(New System.IO.MemoryStream(byteThumbnail))
                        Dim imgPrevious As System.Drawing.Image = oPanel.HandsetImage
                        oPanel.HandsetImage = bmpThumbnail
                        If imgPrevious IsNot Nothing Then imgPrevious.Dispose()
                    Next
                Else
                    oPanel.HandsetImage = Nothing
                End If

                ' Name and TabIndex follow the deal's position in the list, starting at 1.
                oPanel.Name = "CustomPanel" & iCount.ToString
                oPanel.Size = New System.Drawing.Size(231, 157)
                oPanel.TabIndex = iCount
                fcpDeal.Controls.Add(oPanel)
                AddHandler oPanel.DoubleClick, AddressOf DoubleClickButton
                AddHandler oPanel.Click, AddressOf ClickButton
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" when there is no row or the code is null, since &amp; "" turns DBNull into "".
    ''' After an exception it shows the message and returns "".
    ''' </summary>
    Public Function GetSuppilerProductDetails(ByVal ProductID As Integer) As String
        ' Each call also replaces dtProductSuppiler with the service result.
        Try

            dtProductSuppiler = oWS.SuppliersProductList(mTPointSupplierID, ProductID, cSession.DealerCode).Tables(0)
            If Not dtProductSuppiler Is Nothing AndAlso dtProductSuppiler.Rows.Count > 0 Then
                Return CType(dtProductSuppiler.Rows(0)("SupplierProductCode") & "", String)
            Else
                Return ""

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Opens the supplier product dialog modally, owned by this form, for the current supplier and
    ''' the product. The second argument is passed through unchanged.
    ''' </summary>
    Private Sub AddSupplierProductDetails(ByVal ProductID As Integer, ByVal AddProductSupplier As Boolean)
        Try
            Dim oSupplierProduct As frmSupplierProductDetails
            oSupplierProduct = New frmSupplierProductDetails(mTPointSupplierID, ProductID, AddProductSupplier, "SupplierProductCode")
            oSupplierProduct.SalestarOwner = Me

            oSupplierProduct.StartPosition = FormStartPosition.CenterParent

            oSupplierProduct.ShowDialog()
            oSupplierProduct.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Reads a channel's settings from the session's site channels. The first active row for
    ''' ChannelID sets the four ByRef outputs, with DBNull becoming 0 or False, and its stock site
    ''' ID is returned. Missing channel data or no active row shows a message and returns 0, leaving
    ''' the two flags as the caller passed them. Any exception returns 0 without a message.
    ''' </summary>
    Protected Friend Function GetStockSite(ByVal ChannelID As Integer, ByRef SaleLimit As Decimal, ByRef MinimumMargin As Decimal, ByRef IsCv2AvsMandetory As Boolean, ByRef IsConnectionProofMandatory As Boolean) As Integer
        Try
            SaleLimit = New Decimal
            MinimumMargin = New Decimal
            If cSession.dsSiteChannels.Tables(0) Is Nothing Then
                mCommon.MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            Else
                If cSession.dsSiteChannels.Tables(0).Rows.Count = 0 Then
                    mCommon.MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                    Return 0
                End If
            End If

            Dim drsSiteChannel() As DataRow = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID =" & ChannelID)

            If drsSiteChannel Is Nothing Then
                Dim ds As DataSet = cSession.ChannelList
                ' The channel name plus a trailing space prefixes the message. With several
                ' matches the last one wins; with none the prefix is empty.
                Dim sChannelName As String = ""
                If Not ds.Tables(0) Is Nothing Then
                    Dim dra() As DataRow = ds.Tables(0).Select("ChannelID =" & ChannelID)
                    For Each dr As DataRow In dra
                        sChannelName = CType(dr("name") & " ", String)
                    Next
                End If
                mCommon.MsgBox(sChannelName & "Sale channel is not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            ElseIf drsSiteChannel.Length = 0 Then
                Dim ds As DataSet = cSession.ChannelList
                Dim sChannelName As String = ""
                If Not ds.Tables(0) Is Nothing Then
                    Dim dra() As DataRow = ds.Tables(0).Select("ChannelID =" & ChannelID)
                    For Each dr As DataRow In dra
                        sChannelName = CType(dr("name") & " ", String)
                    Next
                End If
                mCommon.MsgBox(sChannelName & "Sale channel is not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            Else
                For Each dr As DataRow In drsSiteChannel
                    Dim iStcokSiteID As Integer = CType(IIf(IsDBNull(dr("StockSiteID")), 0, dr("StockSiteID")), Integer)

                    ' A row without a stock site triggers a warning, but its settings are still
                    ' read and 0 is returned.
                    If iStcokSiteID <= 0 Then
                        mCommon.MsgBox("Stock site is not available for " & dr("ChanelName") & " Sale channel of " & cSession.LogedInSiteName & " .", MsgBoxStyle.Information, "salestar connect")
                    End If
                    SaleLimit = CType(IIf(IsDBNull(dr("SaleLimit")), 0, dr("SaleLimit")), Decimal)
                    MinimumMargin = CType(IIf(IsDBNull(dr("MinimumMargin")), 0, dr("MinimumMargin")), Decimal)
                    IsCv2AvsMandetory = CType(IIf(IsDBNull(dr("bCv2AvsMandatory")), 0, dr("bCv2AvsMandatory")), Boolean)
                    IsConnectionProofMandatory = CType(IIf(IsDBNull(dr("bConnectionProofMandatory")), 0, dr("bConnectionProofMandatory")), Boolean)
                    ' Returning inside the loop means only the first matching row is ever used.
                    Return iStcokSiteID
                Next

            End If
        Catch ex As Exception

            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Converts every price cell of the matrix in place between tax-excluded and tax-included
    ''' amounts, using the row's HandsetVAT as a percentage. It then rebinds the grid so the new
    ''' text shows.
    ''' </summary>
    Private Sub CalculateVAT(ByVal dt As DataTable, ByVal bIncVAT As Boolean)
        Try
            If dt Is Nothing Then Exit Sub
            Dim price As Decimal
            Dim strDEcimalSymbols As String
            Dim dv As DataView
            Dim CostCode As String
            For Each dr As DataRow In dt.Rows
                For Each dc As DataColumn In dt.Columns
                    ' Every column not listed here, but for an "n/a" cell (no offer), is treated as
                    ' a price cell and must parse as a decimal once the currency symbol is removed.
                    ' The first cell that fails ends the pass in the Catch, and rows already
                    ' rewritten stay rewritten. A new non-price column from the matrix service has
                    ' to be added to this list.
                    If dc.ColumnName <> "Handset/Tariff" And dc.ColumnName <> "ProductID" And dc.ColumnName <> "QtyInStock" And dc.ColumnName <> "CategoryCommission" And dc.ColumnName <> "CountryCommission" And dc.ColumnName <> "ProductClassID" And dc.ColumnName <> "HandsetVAT" And dr.Item(dc).ToString <> "n/a" Then
                        ' The currency symbol is stripped and only the first line of the cell is
                        ' parsed. Any further lines survive only when bDisplayGP is set.
                        CostCode = Replace(dr.Item(dc).ToString, cSession.CurrencySymbol, "")
                        strDEcimalSymbols = Split(CostCode, vbCrLf)(0)
                        ' With an effective rate of 20, a cell of 10.00 becomes 10 + 10 × 20 / 100
                        ' = 12.00 when tax is added, and 12.00 becomes 12 × 100 / 120 = 10.00 when
                        ' tax is removed. In the adding branch, a DBNull HandsetVAT joined with
                        ' "0" parses as 0.
                        If bIncVAT Then
                            price = Decimal.Parse(Split(CostCode, vbCrLf)(0)) + ((Split(CostCode, vbCrLf)(0) * Convert.ToDecimal(dr("HandsetVAT") & "0")) / 100)
                        Else
                            price = Decimal.Parse(Split(CostCode, vbCrLf)(0)) * 100 / Convert.ToDecimal(100 + dr("HandsetVAT") & "0")
                        End If
                        ' Rounding to two places on every pass keeps the stored text at whole
                        ' cents.
                        price = Decimal.Round(price, 2)
                        ' With GP shown, only the first occurrence of the old number is replaced,
                        ' which keeps the currency symbol and any later lines. Otherwise the cell
                        ' becomes just the symbol followed by the new price.
                        If bDisplayGP Then
                            CostCode = Replace(CType(dr.Item(dc), String), Split(CostCode, vbCrLf)(0), price, 1, , CompareMethod.Text)
                        Else
                            CostCode = cSession.CurrencySymbol & Decimal.Round(price, 2)
                        End If
                        dr.Item(dc) = CostCode

                    End If

                Next
            Next
            ' Clearing DataSource first makes the grid bind afresh to the changed rows.
            dv = dt.DefaultView
            dgv.DataSource = Nothing
            dgv.DataSource = dv
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the handset by tariff matrix for the selected network and filters and decompresses
    ''' it into ds. It then applies the tax display and the stock filter and binds the result to dgv
    ''' with the data columns hidden.
    ''' </summary>
    Private Sub HandsetTariffMatrixList()
        Try
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            iNetworkID = CType(lstNetwork.SelectedItem, cListItems).ID
            iServiceProviderID = CType(lstNetwork.SelectedItem, cListItems).ExtraID

            Dim ConnectionType As Integer
            ' Maps the combo position to the service's connection type code: positions 0 to 4 give
            ' 0, 1, 4, 2 and 3, so the third entry sends 4. Any other position, including no
            ' selection, sends 0.
            Select Case cboConnectionType.SelectedIndex
                Case Is = 0
                    ConnectionType = 0
                Case Is = 1
                    ConnectionType = 1
                Case Is = 2
                    ConnectionType = 4
                Case Is = 3
                    ConnectionType = 2
                Case Is = 4
                    ConnectionType = 3
            End Select

            Dim iTotalRecord As Integer

            Dim bAvailbleForSale As Boolean = True
            ' Passed to the service as the availability flag; the permission check replaces the
            ' initial True.
            bAvailbleForSale = mCommon.EmployeeAccessPermited(1058, False)

            Me.Cursor = cSession.BusyMousePointer
            ' Both filter combos must have a selection, because a Nothing item throws into the
            ' Catch.
            Dim byte_array() As Byte = oWS.SaleHandsetTariffMatrixByteListWithSupplier(cSession.LogedInCountryID, cSession.LogedInSiteID, iNetworkID, iServiceProviderID, ConnectionType, CType(cboBusinessType.SelectedItem, cListItems).ID, CType(cboManufacture.SelectedItem, cListItems).ID, bDisplayGP, cSession.CurrencySymbol, cSession.DealerCode, mTPointSupplierID, bAvailbleForSale)
            ' Replaces ds entirely, dropping the startup lists that Inisettings merged in.
            ds = mCommon.DecompressDataSet(byte_array, iTotalRecord)
            dtMatrix = ds.Tables("tblHandsetTariffMatrix")
            ' Without a matrix table the grid keeps its previous data.
            If dtMatrix Is Nothing Then Exit Sub

            ' The service's prices are treated as excluding tax and are converted at once when the
            ' box is ticked, so later toggles work on the converted text.
            If chkIncludingVAT.Checked Then Call Me.CalculateVAT(dtMatrix, True)
            Dim dv As DataView
            dv = dtMatrix.DefaultView
            If chkHideUnavailableHandset.Checked Then
                ' The stock filter is applied only when there are rows, and it is cleared when the
                ' box is unticked.
                If dv.Count > 0 Then dv.RowFilter = "QtyInStock>0"
            Else
                dv.RowFilter = ""
            End If


            dgv.DataSource = dv
            ' Columns 0 to 5 are hidden and frozen. Column 6, the handset name, stays visible,
            ' frozen and shaded, so it stays in view while the tariff columns scroll.
            If dgv.Columns.Count > 0 Then
                dgv.Columns(0).Visible = False
                dgv.Columns(0).Frozen = True
                dgv.Columns(1).Visible = False
                dgv.Columns(1).Frozen = True

                dgv.Columns(2).Visible = False
                dgv.Columns(2).Frozen = True
                dgv.Columns(3).Visible = False
                dgv.Columns(3).Frozen = True

                dgv.Columns(4).Visible = False
                dgv.Columns(4).Frozen = True
                dgv.Columns(5).Visible = False
                dgv.Columns(5).Frozen = True

                dgv.Columns(6).Visible = True
                dgv.Columns(6).Frozen = True


                dgv.Columns(6).DefaultCellStyle.BackColor = SystemColors.ButtonFace

            End If
            ' No cell starts selected, and OK stays disabled until a new click.
            dgv.ClearSelection()


            btnOK.Enabled = False
            mCustomPanel = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Restores the cursor on every exit, including the early ones inside the Try.
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Shows the selected network's logo from the bytes NetworkList stored in ItemData. The "Other"
    ''' item carries DBNull and shows none, and any decode failure clears the picture.
    ''' </summary>
    Private Sub DisplayLogo()
        Try
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            Dim oListItems As cListItems = CType(lstNetwork.SelectedItem, cListItems)
            Dim fs As System.IO.FileStream
            Dim sID As String = CType(oListItems.ID, String)
            Dim ms As New System.IO.MemoryStream
            If oListItems.ItemData Is System.DBNull.Value Then
                picLogo.Image = Nothing
                Exit Sub
            Else
                ' The stream is left open, as Image.FromStream needs it for the lifetime of the
                ' image.
                ms.Write(CType(oListItems.ItemData, Byte()), 0, oListItems.ItemData.length)
                ms.Position = 0
                picLogo.Image = System.Drawing.Image.FromStream(ms)

            End If

        Catch ex As Exception
            picLogo.Image = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Startup sequence run from Load. It sets the titles and channel state, captures the session
    ''' cache tables, merges the startup lists into ds and fills the lists from them.
    ''' </summary>
    Private Sub Inisettings()
        Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmDealsandMatrix_Text"), "")
        Dim iCounter As Integer

        clbChannels.Visible = True

        ' With channel All the user picks the channels; otherwise the list is locked to the sale's
        ' channel.
        If miSaleChannel = mCommon.SaleOrderChannel.All Then
            clbChannels.Enabled = True
        Else
            clbChannels.Enabled = False
            clbChannels.SelectedValue = miSaleChannel
            Select Case miSaleChannel
                ' These channels get the deals tab only: the matrix tab page is disposed and the
                ' title changes.
                Case mCommon.SaleOrderChannel.Distribution, mCommon.SaleOrderChannel.FulFillment, mCommon.SaleOrderChannel.B2B
                    Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmDeal_Text"), "")
                    tcDealsandMatrix.TabPages("tpMatrix").Dispose()
            End Select
        End If
        tcDealsandMatrix.SelectedTab = tcDealsandMatrix.TabPages("tpDeals")
        pnlTypes.Visible = False
        btnOK.Enabled = False

        mCustomPanel = Nothing
        bDisplayGP = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)

        ' Cache tables used later by btnOK_Click, GetCellToolTip and GetConnectionDefinitionID.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")

        Dim ds1 As DataSet = oWS.SaleDealMatrixInitialDataList(cSession.LogedInSiteID, cSession.DealerCode)
        ' HandsetTariffMatrixList later replaces ds, so the four list builders below must read the
        ' merged data now.
        ds.Merge(ds1)
        Call Me.ManufactureList()
        Call BusinessTypeList()
        Call NetworkList()
        Call ChannelList()

        Dim oChannelData As cListItems
        iCounter = 0
        ' Ticks and selects the first item whose ID equals the sale channel, if there is one.
        For Each oChannelData In clbChannels.Items
            If oChannelData.ID = miSaleChannel Then
                clbChannels.SelectedIndex = iCounter
                clbChannels.SetItemChecked(iCounter, True)
                Exit For
            End If
            iCounter += 1
        Next

        ' Text for IsValidDeal's channel message. Channels without a case here leave msChannel
        ' unset.
        Select Case miSaleChannel
            Case mCommon.SaleOrderChannel.B2B
                msChannel = "B2B"
            Case mCommon.SaleOrderChannel.CallCentre
                msChannel = "Call Centre"
            Case mCommon.SaleOrderChannel.ExternalCallCentre
                msChannel = "External Call Centre"

            Case mCommon.SaleOrderChannel.Distribution
                msChannel = "Distribution"
            Case mCommon.SaleOrderChannel.FulFillment
                msChannel = "FulFillment"
            Case mCommon.SaleOrderChannel.InternetAccess
                msChannel = "Internet"
            Case mCommon.SaleOrderChannel.Retail
                msChannel = "Retail"
        End Select
        btnCheckAvailability.Visible = True

        ' The hide-unavailable option is kept out of view, so its default state decides the stock
        ' filter.
        chkHideUnavailableHandset.Visible = False

    End Sub

    ''' <summary>
    ''' Fills the manufacturer filter with "&lt;&lt; All &gt;&gt;" (ID 0) followed by the
    ''' manufacturers, then selects "&lt;&lt; All &gt;&gt;".
    ''' </summary>
    Private Sub ManufactureList()
        Try
            Dim dtManufacture As DataTable = ds.Tables("tblManufacturer")
            Dim oListItems As cListItems
            cboManufacture.Items.Clear()
            If cboManufacture.Items.Count = 0 Then
                oListItems = New cListItems(Calritro.View.Common.mCommon.TranslateText("<< All >>", ""), 0)
                cboManufacture.Items.Add(oListItems)
            End If
            For Each dr As DataRow In dtManufacture.Rows
                oListItems = New cListItems
                With oListItems
                    .ID = CType(dr("ManufacturerID"), Integer)
                    .Value = CType(dr("Name"), String)
                End With

                cboManufacture.Items.Add(oListItems)
            Next
            ' FindString matches the start of an item's text, ignoring case.
            If cboManufacture.Items.Count > 0 Then cboManufacture.SelectedIndex = cboManufacture.FindString(Calritro.View.Common.mCommon.TranslateText("<< All >>", ""))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


    Private Sub BusinessTypeList()
        Try

            Dim dtBusinessType As DataTable = ds.Tables("tblBusinessType")
            Dim oListItems As cListItems
            cboBusinessType.Items.Clear()
            If cboBusinessType.Items.Count = 0 Then
                oListItems = New cListItems(Calritro.View.Common.mCommon.TranslateText("<< All >>", ""), 0)
                cboBusinessType.Items.Add(oListItems)
            End If
            For Each dr As DataRow In dtBusinessType.Rows
                oListItems = New cListItems
                With oListItems
                    .ID = CType(dr("BusinessTypeID"), Integer)
                    .Value = CType(dr("Name"), String)
                End With

                cboBusinessType.Items.Add(oListItems)
            Next
            ' Selects the first entry starting with "Consumer". FindString returns -1 when there
            ' is none, which leaves no business type selected.
            If cboBusinessType.Items.Count > 0 Then cboBusinessType.SelectedIndex = cboBusinessType.FindString("Consumer")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Each network item carries the network ID, its default service provider as ExtraID (0 when
    ''' DBNull) and the logo bytes. An "Other" item with IDs -1 and no logo is always added last.
    ''' When there is a single network row it is selected at once, which loads that network's deals.
    ''' </summary>
    Private Sub NetworkList()
        Try
            lstNetwork.Items.Clear()
            For Each dr As DataRow In ds.Tables("tblNetwork").Rows
                Dim oListItems As New cListItems
                With oListItems
                    .ID = CType(dr("NetworkID"), Integer)
                    .ExtraID = CType(IIf(IsDBNull(dr("DefaultServiceProviderID")), 0, dr("DefaultServiceProviderID")), Integer)
                    .Value = CType(dr("Name"), String)
                    .ItemData = dr("Logo")
                End With
                lstNetwork.Items.Add(oListItems)
            Next
            Dim oListItem1 As New cListItems
            With oListItem1
                .ID = -1
                .ExtraID = -1
                .Value = "Other"
                .ItemData = System.DBNull.Value

            End With
            lstNetwork.Items.Add(oListItem1)
            cboConnectionType.SelectedIndex = cboConnectionType.FindString("Standard")
            If ds.Tables("tblNetwork").Rows.Count = 1 Then lstNetwork.SelectedIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub ChannelList()
        Try
            clbChannels.Items.Clear()
            For Each dr As DataRow In ds.Tables("tblSiteChannel").Rows
                Dim oListItem As New cListItems
                With oListItem
                    .ID = CType(dr("ChannelID"), Int32)
                    .Value = CType(dr("Name"), String)
                End With
                clbChannels.Items.Add(oListItem, False)
            Next

            cboConnectionType.SelectedIndex = cboConnectionType.FindString("Standard")
            ' Both statements after Then belong to the single-line If, so one site channel is
            ' selected and ticked.
            If ds.Tables("tblSiteChannel").Rows.Count = 1 Then clbChannels.SelectedIndex = 0 : clbChannels.SetItemChecked(0, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the deal from the service and accepts it only if it exists and is offered on the
    ''' sale channel. On the Distribution channel, a deal with any connection item is refused. Each
    ''' refusal shows a message, and DSDeals is returned ByRef so the caller can push the items.
    ''' </summary>
    Private Function IsValidDeal(ByVal DealID As Integer, ByRef DSDeals As DataSet) As Boolean
        Try
            DSDeals = oWS.DealList(cSession.DealerCode, DealID)
            If Not DSDeals Is Nothing AndAlso DSDeals.Tables("tblDeal").Rows.Count > 0 Then
                ' The deal's channel rows must include the sale channel; a deal offered only on
                ' other channels is refused.
                Dim dr() As DataRow = DSDeals.Tables("tblDealChannel").Select("DealID =" & DealID & " and ChannelID=" & CInt(miSaleChannel))
                If Not dr Is Nothing AndAlso dr.Length > 0 Then
                    If miSaleChannel = mCommon.SaleOrderChannel.Distribution Then
                        Dim drDistribution() As DataRow = DSDeals.Tables("tblDealItem").Select("DealID =" & DealID & " and bConnectionItem=" & 1)
                        If Not drDistribution Is Nothing And drDistribution.Length > 0 Then
                            mCommon.MsgBox(String.Format(mCommon.GetResourceString("Deal_Channel_Error_Msg"), msChannel.ToLower), MsgBoxStyle.Information, "salestar connect")
                            Return False
                        Else
                            Return True
                        End If


                    Else
                        Return True
                    End If

                Else
                    mCommon.MsgBox(String.Format(mCommon.GetResourceString("Deal_Channel_Error_Msg"), LCase(msChannel)), MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Else
                mCommon.MsgBox(mCommon.GetResourceString("Not_Exist_Msg") & " " & mCommon.GetResourceString("Deal_Msg"), MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds a connection definition shared by the tariff's and the handset's product classes for
    ''' the network and service provider, using the iTariffID and iHandsetID fields. Tariff rows
    ''' drive the outer loop, so the first tariff match wins: tariff definitions 5 and 8 against
    ''' handset definitions 8 and 9 give 8. No shared definition, or a product missing from
    ''' dtProduct, gives 0.
    ''' </summary>
    Private Function GetConnectionDefinitionID(ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Integer
        Try
            ' <!-- A 565 -->
            Dim iTariffProductClassID As Integer = CType(dtProduct.Select("ProductID=" & iTariffID)(0)("ProductClassID"), Integer)
            Dim iHandsetProductClassID As Integer = CType(dtProduct.Select("ProductID=" & iHandsetID)(0)("ProductClassID"), Integer)

            Dim drChannel() As DataRow = dtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iHandsetProductClassID)
            ' <!-- A 565 -->
            Dim drChannel1() As DataRow = dtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iTariffProductClassID)

            Dim dr2, drr2 As DataRow
            For Each dr2 In drChannel1
                For Each drr2 In drChannel
                    If dr2("ConnectionDefinitionID") = drr2("ConnectionDefinitionID") Then
                        Return CType(dr2("ConnectionDefinitionID"), Integer)
                    End If
                Next
            Next

            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid tooltip for a tariff column and a handset row. The title becomes "tariff
    ''' name / handset name", appended to whatever the caller passed. The text lists the tariff,
    ''' then the handset, each followed by its description on a new line when one exists. The row is
    ''' read through the default view, so the index follows the stock filter, and any failure
    ''' returns empty text.
    ''' </summary>
    Private Function GetCellToolTip(ByVal iColumn As Integer, ByVal iRow As Integer, ByRef sToolTipTitle As String) As String
        Try
            Dim cm As CurrencyManager = CType(BindingContext(dtMatrix.DefaultView), CurrencyManager)
            Dim column As DataColumn = dtMatrix.Columns(iColumn)
            Dim dvMatrix As DataView = dtMatrix.DefaultView
            Dim drv As DataRow

            Dim iSelectedIDX1 As Integer = CType(column.ExtendedProperties("ProductID"), Integer)
            Dim iSelectedIDX2 As Integer = CType(dvMatrix.Item(iRow)("ProductID"), Integer)

            Dim Tariff As String
            drv = dtProduct.Select("ProductID=" & iSelectedIDX1)(0)
            sToolTipTitle = sToolTipTitle & drv.Item("Name") & " / "
            Tariff = "Tariff: " & drv.Item("Name")
            Tariff = Tariff & IIf(IsDBNull(drv.Item("Description")), "", vbCrLf & drv.Item("Description"))
            drv = dtProduct.Select("ProductID=" & iSelectedIDX2)(0)
            sToolTipTitle = sToolTipTitle & drv.Item("Name")
            Dim Handset As String
            Handset = "Handset: " & drv.Item("Name")
            Handset = Handset & IIf(IsDBNull(drv.Item("Description")), "", vbCrLf & drv.Item("Description"))

            Return Tariff & vbCrLf & vbCrLf & Handset

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Check the product Network and serviceprovider exist into handset tariff matrix
    ''' </summary>
    ''' <param name="NetworkID">The network ID</param>
    ''' <param name="ServiceProviderID">Service privider Id</param>
    ''' <returns>True is exist else false</returns>
    ''' <remarks></remarks>
    Private Function IsNetworkServiceProviderExist(ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        ' Compares against the items NetworkList built, so the "Other" item matches -1 and -1.
        Try
            For Each obj As cListItems In lstNetwork.Items
                If obj.ID = NetworkID And obj.ExtraID = ServiceProviderID Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
