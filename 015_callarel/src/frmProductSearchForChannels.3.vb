' Lets the user search products and pick them for an order, reacting to the type of the owning
' form (fulfillment, repair, distribution, product map). A caller first builds the form with one
' of two constructors, which store the search context and point at tables in the session cache.
' Before the form loads, the caller sets dealer, currency, supplier and customer values through
' write-only properties. Load then sets up panels and buttons, loads and binds lookups, binds any
' product rows passed in, and reads system setting 43. The search button rebuilds the result set
' and binds it, while a ColumnChanging handler keeps each row's Selected flag and SelectedQty in
' step.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    Private mdsLookUps As New DataSet
    ''' <summary>
    ''' Set in Load: True when the owner is the sale fulfillment form, or the call-centre
    ''' fulfillment wizard for a product type other than 2.
    ''' </summary>
    Private mbFulfillments As Boolean = False
    ''' <summary>
    ''' Filled in Load from system setting 43, and False when that setting row is absent.
    ''' </summary>
    Private mbDisallowBackOrderSales As Boolean = False
    ''' <summary>
    ''' Set only through the default indexed property NetDealer, together with imNetDealerID.
    ''' </summary>
    Private misNetDealer As Boolean = False
    Private mIsFCDealer As Boolean = False
    ''' <summary>
    ''' This and mExchangeRate are always written together by the IsFCDealer property, so leaving
    ''' out its arguments resets both.
    ''' </summary>
    Private mSFCCurrencySymbol As String = ""
    Private mExchangeRate As Decimal = 0R
    ''' <summary>
    ''' This and bPripay are filled only by the first constructor; the dealer constructor leaves
    ''' them as they are.
    ''' </summary>
    Private iConnectionTypeID As Integer = 0
    Private bPripay As Boolean = False
    Private bLoadManufacturerList As Boolean = False
    Private bOverrideHandsetTariffRestriction As Boolean = False

    Private iProductHandsetID As Integer = 0
    Private iProductTariffID As Integer = 0

    ''' <summary>
    ''' Copies each argument into a form field, marks the form as not being for a connection, and
    ''' takes references to five cached lookup tables.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, ByVal ProductType As Integer, ByVal RelatedProductID As Integer, ByVal StockSiteID As Integer, Optional ByVal WithMultipleSelection As Boolean = False, Optional ByVal IsDealerReturn As Boolean = False, Optional ByVal PriceTypeID As mCommon.PriceType = mCommon.PriceType.Consumer, Optional ByVal NetworkID As Integer = 0, Optional ByVal ConnectionDefinitionID As Integer = 0, Optional ByVal IsSharerTariff As Boolean = False, Optional ByVal dsProductDetails As DataSet = Nothing, Optional ByVal ForDisplayingOnly As Boolean = False, Optional ByVal TariffTypeID As Integer = 0, Optional ByVal BusinessTypeID As Integer = 0, Optional ByVal FulfillmentSiteID As Integer = 0, Optional ByVal ConnectionTypeID As Integer = 0, Optional ByVal Pripay As Boolean = False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miSaleChannel = SaleChannel
        miProductTypeID = ProductType
        miRelatedProductID = RelatedProductID
        miStockSiteID = StockSiteID
        mbWithMultipleSelect = WithMultipleSelection
        mbIsDealerReturn = IsDealerReturn
        miPriceTypeID = PriceTypeID
        miNetworkID = NetworkID
        miConnectionDefinitionID = ConnectionDefinitionID
        mbIsSharerTariff = IsSharerTariff
        bForConnect = False
        mdsProductDetails = dsProductDetails
        mbForDisplayingOnly = ForDisplayingOnly
        miTariffTypeID = TariffTypeID
        miBusinessTypeID = BusinessTypeID
        miFulfillmentSiteID = FulfillmentSiteID
        iConnectionTypeID = ConnectionTypeID
        bPripay = Pripay

        ' These are references to the session cache's own tables, and Tables(name) gives Nothing
        ' when that name is not in the cache.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtHandSetRestriction = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")

    End Sub
    ''' <summary>
    ''' Dealer/connection constructor: the channel is fixed to Distribution, selection is single,
    ''' and tariff and business type are 0. It leaves stock site, price type, product details and
    ''' connection type at whatever values their fields already hold.
    ''' </summary>
    Public Sub New(ByVal DealerID As Integer, ByVal ProductType As Integer, ByVal RelatedProductID As Integer, ByVal NetworkID As Integer, ByVal ConnectionDefinitionID As Integer, Optional ByVal FulfillmentSiteID As Integer = 0)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miSaleChannel = mCommon.SaleOrderChannel.Distribution
        miProductTypeID = ProductType
        miRelatedProductID = RelatedProductID
        mbWithMultipleSelect = False
        miNetworkID = NetworkID
        miConnectionDefinitionID = ConnectionDefinitionID
        ' bForConnect is True only on this path, and miDealerID is set only here.
        bForConnect = True
        miDealerID = DealerID
        mbForDisplayingOnly = False
        miTariffTypeID = 0
        miBusinessTypeID = 0
        miFulfillmentSiteID = FulfillmentSiteID

        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtHandSetRestriction = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")

    End Sub
    ''' <summary>
    ''' Being the default property, it is written as frm(dealerId) = True, which stores the flag and
    ''' the dealer ID in one step.
    ''' </summary>
    Default Public WriteOnly Property NetDealer(ByVal NetDealerID As Integer) As Boolean
        Set(ByVal value As Boolean)
            misNetDealer = value

            imNetDealerID = NetDealerID

        End Set
    End Property
    ''' <summary>
    ''' Written as frm.IsFCDealer(rate, symbol) = True; if the optional arguments are left out, the
    ''' rate becomes 0 and the symbol "".
    ''' </summary>
    Public WriteOnly Property IsFCDealer(Optional ByVal exChangeRate As Decimal = 0, Optional ByVal FCCurrencysymbol As String = "") As Boolean
        Set(ByVal value As Boolean)
            mIsFCDealer = value
            mSFCCurrencySymbol = FCCurrencysymbol
            mExchangeRate = exChangeRate
        End Set
    End Property
    Public WriteOnly Property SaleDate() As Date
        Set(ByVal value As Date)
            mSaleDate = value
        End Set
    End Property
    Public WriteOnly Property SelectedConnectionTypeID() As Integer
        Set(ByVal value As Integer)
            selectedConnectionType = value

        End Set
    End Property
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal value As DataRow)
            drSaleCustomer = value
        End Set
    End Property
    ''' <summary>
    ''' Backs msTrackableNumber in both directions, so the caller can read the value after the form
    ''' closes.
    ''' </summary>
    Public Property TackableNumber() As String
        Get
            Return msTrackableNumber
        End Get
        Set(ByVal value As String)
            msTrackableNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before Load to have effect. When above 0 in the Distribution channel it shows
    ''' the change-supplier-code button and turns on the supplier-code prompt in CellValueChanged.
    ''' When above 0 for a product type other than 2, it preselects the supplier.
    ''' </summary>
    Public WriteOnly Property TPointSupplierID() As Integer
        Set(ByVal value As Integer)
            mTPointSupplierID = value
        End Set
    End Property
    Dim mbReturnAndTangibleItem As Boolean = False
    Public WriteOnly Property bReturnAndTangibleItem() As Boolean
        Set(ByVal value As Boolean)
            mbReturnAndTangibleItem = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the code into SupplierProductCode of the row the binding context currently tracks for
    ''' mdvResult. Blank or whitespace-only values are skipped, but the grid is still refreshed. A
    ''' Nothing value fails at Trim and is reported through the message box.
    ''' </summary>
    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal value As String)
            Try

                Dim cmProduct As CurrencyManager = CType(BindingContext(mdvResult), CurrencyManager)
                If Not value.Trim.Equals(String.Empty) Then
                    CType(cmProduct.Current, DataRowView).Item("SupplierProductCode") = value
                End If
                Me.dgvDetails.Refresh()
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

            End Try
        End Set
    End Property
    Public WriteOnly Property IsOverrideHandsetTariffRestriction() As Boolean
        Set(ByVal value As Boolean)
            bOverrideHandsetTariffRestriction = value
        End Set
    End Property
#Region " Form Events "

    ''' <summary>
    ''' Steps run in order inside one Try, so any exception shows a message and skips every later
    ''' step. For example, a miTariffTypeID outside cboTariffType's item range would leave lookups
    ''' unloaded and the grid unbound.
    ''' </summary>
    Private Sub frmProductSearchForChannels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cboTariffType.SelectedIndex = miTariffTypeID

            SetPannels()

            If TypeOf (Me.CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                lnkAdvance.Visible = False
            End If
            ' VB's And evaluates both sides; the wizard owner counts as fulfillment only for
            ' product types other than 2. In fulfillment mode the supplier is locked and the
            ' availability check is offered.
            If (TypeOf (Me.CalritroOwner) Is frmSaleFulfillment) Or (TypeOf (Me.CalritroOwner) Is frmCallCentreFullfillmentConnectionWizard And miProductTypeID <> 2) Then
                Me.btnCheckAvailability.Visible = True
                Me.cboSupplier.Enabled = False
                btnChangeSupplierCode.Visible = True
                mbFulfillments = True
            Else
                Me.btnCheckAvailability.Visible = False
                Me.cboSupplier.Enabled = True
                mbFulfillments = False
                btnChangeSupplierCode.Visible = False
                ' Outside fulfillment, the change-supplier-code button still appears for
                ' Distribution sales that have a supplier ID above 0.
                If (miSaleChannel = mCommon.SaleOrderChannel.Distribution) And (mTPointSupplierID > 0) Then
                    btnChangeSupplierCode.Visible = True
                End If
            End If

            CreateGridColumnStyle()
            mCommon.GridStyling(Me.dgvDetails)
            mCommon.GridStylingSetEditableColor(Me.dgvDetails)

            ' Lookups must be loaded and bound before cmoNetwork and the supplier and
            ' service-provider combos can be given a SelectedValue.
            Call LoadLookUpAll()

            BindLookUps()
            ' Rows passed in are shown at once only when tblProductSearch exists and has rows;
            ' otherwise the grid stays empty until a search.
            If mdsProductDetails IsNot Nothing Then
                If Not mdsProductDetails.Tables("tblProductSearch") Is Nothing AndAlso mdsProductDetails.Tables("tblProductSearch").Rows.Count > 0 Then
                    BindData()
                End If
            End If

            ' The network is preselected only for product types 2 or 3, and only when that ID is
            ' in the combo's source table. This avoids setting a value the list does not hold.
            If miNetworkID > 0 And (miProductTypeID = 2 Or miProductTypeID = 3) Then
                Dim dtNetwork As DataTable = cmoNetwork.DataSource
                If Not dtNetwork Is Nothing AndAlso dtNetwork.Select("NetworkID =" & miNetworkID, Nothing, DataViewRowState.CurrentRows).Length > 0 Then

                    cmoNetwork.SelectedValue = miNetworkID

                End If
            End If
            ' Only the distribution owner gets the Selected/SelectedQty sync handler, the
            ' purchased-by-customer panel and a default date range. With today as the end date,
            ' the range starts three months earlier.
            If TypeOf (Me.CalritroOwner) Is frmSaleDistribution Then
                mbColumnChanging = False

                If Not mdsProductDetails Is Nothing AndAlso Not mdsProductDetails.Tables("tblProductSearch") Is Nothing Then
                    AddHandler mdsProductDetails.Tables("tblProductSearch").ColumnChanging, AddressOf Product_ColChange
                End If

                pnlPurchasedByCustomer.Visible = True
                btnOrderHistory.Visible = True
                dtpFromDate.Value = Date.Now.AddMonths(-3)
                dtpToDate.Value = Date.Now
            Else
                ' When the customer panel stays hidden, the criteria panel shrinks by that panel's
                ' height so no blank gap is left.
                If Not pnlPurchasedByCustomer.Visible Then
                    pnlSearchCriteria.Height = pnlSearchCriteria.Height - pnlPurchasedByCustomer.Height
                End If
            End If

            If TypeOf (Me.CalritroOwner) Is frmProductMap Then
                Dim NetworkDefaultServiceProviderID As Integer = 0

                ' Takes the selected network's DefaultServiceProviderID, using 0 when it is null.
                ' IIf evaluates both branches, so the Select runs twice, and no matching row makes
                ' (0) throw into the catch.
                NetworkDefaultServiceProviderID = IIf(IsDBNull(dtNetwork.Select("NetworkID =" & cmoNetwork.SelectedValue)(0)("DefaultServiceProviderID")), 0, dtNetwork.Select("NetworkID =" & cmoNetwork.SelectedValue)(0)("DefaultServiceProviderID"))

                Me.cboServiceProvider.SelectedValue = NetworkDefaultServiceProviderID
            End If

            If mTPointSupplierID > 0 And miProductTypeID <> 2 Then
                Me.cboSupplier.SelectedValue = mTPointSupplierID
            End If

            ' Settings are fetched from the web service only when the cached settings have no
            ' tblSystemSetting table.
            If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                cSession.SystemSettings = oWS.SystemSettingList(0, cSession.DealerCode)
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=43").Length > 0 Then
                ' The setting's Value is turned into a Boolean with CBool, so a value that cannot
                ' convert throws into the catch and skips the button layout step below.
                mbDisallowBackOrderSales = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=43")(0).Item("Value"))
            Else
                mbDisallowBackOrderSales = False
            End If

            ' With the availability button hidden, the change-code button moves into its spot so
            ' no gap is left.
            If Me.btnCheckAvailability.Visible = False And Me.btnChangeSupplierCode.Visible = True Then
                Me.btnChangeSupplierCode.Left = Me.btnCheckAvailability.Left
            End If

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Columns are taken by position, so cell 0 is the tick and cell 2 the supplier code, and
    ''' reordering grid columns changes this check. Answering No clears the tick, which raises this
    ''' event again, but the tick is then False, so it does not loop.
    ''' </summary>
    Private Sub dgvDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        If (miSaleChannel = mCommon.SaleOrderChannel.Distribution) And (mTPointSupplierID > 0) Then
            If dgvDetails.CurrentRow.Cells(0).Value = True And dgvDetails.CurrentRow.Cells(2).Value.ToString() = "" Then
                If mCommon.MsgBox("Supplier product code not found.Do you want enter now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    btnChangeSupplierCode_Click(Nothing, Nothing)
                Else
                    dgvDetails.CurrentRow.Cells(0).Value = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only SelectedQty errors get a message, and cancelling keeps the user in the cell. Because
    ''' this handler exists, the grid shows no default error dialog for any other column.
    ''' </summary>
    Private Sub dgvDetails_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try

            If dgvDetails.Columns(e.ColumnIndex).Name = "SelectedQty" Then
                mCommon.MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
                e.Cancel = True
            End If

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Changing one of the two columns here writes the other, which raises ColumnChanging again.
    ''' mbColumnChanging makes that nested call return at once.
    ''' </summary>
    Private Sub Product_ColChange(ByVal Sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try

            If mbColumnChanging Then Exit Sub

            mbColumnChanging = True

            Select Case e.Column.ColumnName

                ' Example: ticking Selected on a row with a null quantity sets SelectedQty to 1,
                ' and unticking clears the quantity to null.
                Case "Selected"
                    ' If customer want the product
                    If IIf(IsDBNull(e.ProposedValue), 0, e.ProposedValue) = 0 Then
                        ' Deselect the product hence Quantity  = null
                        If Not IsDBNull(e.Row("SelectedQty")) Then e.Row("SelectedQty") = DBNull.Value
                    ElseIf IIf(IsDBNull(e.Row("SelectedQty")), 0, e.Row("SelectedQty")) = 0 Then

                        ' Select the product and make the quantity as 1(if not set earlier)
                        e.Row("SelectedQty") = 1

                    End If

                ' Example: a quantity of 5 on an unselected row sets Selected to 1, while 0 or -2
                ' becomes null and clears Selected. A non-numeric value or one above 99999999 only
                ' shows a message, and the proposed value is not replaced.
                Case "SelectedQty"
                    ' Validate the  Quantity
                    If Not IsNumeric(IIf(IsDBNull(e.ProposedValue), 0, e.ProposedValue)) Then
                        mCommon.MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
                    ElseIf IIf(IsDBNull(e.ProposedValue), 0, e.ProposedValue) > 99999999 Then
                        mCommon.MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
                    ElseIf IIf(IsDBNull(e.ProposedValue), 0, e.ProposedValue) <= 0 Then
                        e.ProposedValue = DBNull.Value
                        e.Row("Selected") = 0
                    ElseIf IIf(IsDBNull(e.Row("Selected")), 0, e.Row("Selected")) = 0 Then
                        e.Row("Selected") = 1

                    End If

            End Select

            ' The flag is cleared both here and in the catch, so a failure does not leave the
            ' handler switched off for later edits.
            mbColumnChanging = False

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            mbColumnChanging = False

        End Try

    End Sub

    ''' <summary>
    ''' The link's Tag holds the current state, and Option Compare Text makes the comparison ignore
    ''' case. The advanced lookups are reloaded each time the panel is opened.
    ''' </summary>
    Private Sub lnkAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAdvance.LinkClicked
        Try

            If Trim(lnkAdvance.Tag) = SHOWADVANCE Then
                LoadLookUpsAdvance()
                BindLookUpsAdavance()

                ' Change the text to Hide Advance
                lnkAdvance.Text = Calritro.View.Common.mCommon.TranslateText(HIDEADVANCE, "")
                lnkAdvance.Tag = HIDEADVANCE

                ' Show the Advance Pannel
                pnlAdvance.Visible = True
            Else
                ' Change the text to Show Advance
                lnkAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
                lnkAdvance.Tag = SHOWADVANCE

                ' Hide the Advance Pannel
                pnlAdvance.Visible = False
            End If
            ' Include-inactive ends up checked whether the panel was just shown or hidden.
            Me.chkIncludeinactive.Checked = True
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Grid styles are rebuilt before SearchedDataSet and BindData run. The Finally block restores
    ''' the cursor even when the search fails.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            CreateGridColumnStyle()
            mCommon.GridStyling(Me.dgvDetails)
            mCommon.GridStylingSetEditableColor(Me.dgvDetails)
            ' Regenerate the Data set based on the search criteria
            SearchedDataSet()
            BindData()

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' The two options disable opposite combos. Choosing handset leaves only the tariff combo
    ''' usable, and choosing tariff leaves only the handset combo usable.
    ''' </summary>
    Private Sub HandsetTariff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTariff.Click, optHandset.Click
        Dim rbTariffHandset As RadioButton = CType(sender, RadioButton)

        Select Case rbTariffHandset.Name
            Case "optHandset"
                If rbTariffHandset.Checked = True Then
                    cboHandset.Enabled = False
                    cboTariff.Enabled = True
                End If
            Case "optTariff"
                If rbTariffHandset.Checked = True Then
                    cboTariff.Enabled = False
                    cboHandset.Enabled = True
                End If
        End Select
    End Sub
#End Region

End Class
