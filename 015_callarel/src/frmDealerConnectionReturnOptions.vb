' Handles three actions on one dealer connection: returning a single component or all of them,
' exchanging one component for a new product, or disconnecting the whole connection. The
' constructor stores references to the caller's connection, component and return-display tables,
' so every edit made here lands directly in the caller's tables. Load lays out the panels for the
' chosen action. For return and exchange it also reads the component's product type and fills its
' details from the session cache and the web service. The exchange product is picked through the
' combo, the search form or a typed trackable number, and each route ends in the ProductIDs
' property. ProductIDs checks suppliers and the handset/tariff matrix, then stores a Product in
' txtExchangeProductName.Tag and the trackable row in txtExchangeTrackableItem.Tag.
' btnReturn_Click reads those tags, flags component rows, appends display rows and, for an
' exchange, a new component row, then closes the form.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System
Imports System.Data
Public Class frmDealerConnectionReturnOptions

#Region "Variable"
    ''' <summary>
    ''' The caller's connection table. Only Rows(0) is ever read or written, so it must hold the
    ''' connection being edited as its first row.
    ''' </summary>
    Private dtConnection As DataTable
    ''' <summary>
    ''' The connection's components. Rows whose bReturned is null or 0 are treated as still present.
    ''' Return and disconnect set DisconnectedDate, bActive and bReturned on rows here, and an
    ''' exchange appends a new row.
    ''' </summary>
    Private dtConnectionComponent As DataTable
    ''' <summary>
    ''' Receives one new row per component returned or exchanged. On an exchange, its ExchangeWith
    ''' column names the replacement.
    ''' </summary>
    Private dtReturnDispaly As DataTable
    ''' <summary>
    ''' The definition tables are taken from cSession.dsCache in LoadReturnItemDetail. They stay
    ''' Nothing in disconnection mode, and any validation that selects from them before that load
    ''' throws into its own handler.
    ''' </summary>
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    ''' <summary>
    ''' Cached product table read by AddProduct and btnScanItem_Click. LoadSimCardDetail declares a
    ''' local table with the same name, so the Sim search results bound to the combo never replace
    ''' this field.
    ''' </summary>
    Private dtProduct As DataTable

    ''' <summary>
    ''' Set once in the constructor. It drives both the layout chosen in IniSettings and the branch
    ''' taken in btnReturn_Click.
    ''' </summary>
    Private miItemReturnOption As ReturnOption
    ''' <summary>
    ''' Product type of the component being returned or exchanged, read in IniSettings. It stays 0
    ''' for disconnection, so no handset, tariff or Sim branch ever matches in that mode.
    ''' </summary>
    Private miProductTypeID As Integer
    ''' <summary>
    ''' Each lookup by this ID takes element (0) of a Select result, so the ID must match a row in
    ''' dtConnectionComponent or the lookup throws.
    ''' </summary>
    Private miConnectionComponentID As Integer

    Private miReturnedProductID As Integer
    Private miTrackableItemID As Integer

    ''' <summary>
    ''' Network and service provider are copied from the connection definition in
    ''' LoadReturnItemDetail. They are then passed to the supplier, matrix and product-search calls.
    ''' </summary>
    Private miNetworkID As Integer
    Private miServiceProviderID As Integer
    ''' <summary>
    ''' Taken from the connection row. It scopes the dispatched-item lookups and the scan dialogs to
    ''' this dealer.
    ''' </summary>
    Private miDealerID As Integer
    Private miConnectionDefinitionID As Integer
    ''' <summary>
    ''' Stays 0 unless IniSettings (disconnection mode) or ValidateReturn (user accepted the
    ''' clawback prompt) sets it to Disconnected. In the return branch of btnReturn_Click, 0 means
    ''' the connection row itself is left unchanged.
    ''' </summary>
    Private miConnectionStatusID As Integer
    ''' <summary>
    ''' Read by AddTrackableDetail only when a trackable row has a negative TrackableItemID. In that
    ''' case the number comes from these local datasets instead of the service. On a handset or Sim
    ''' exchange they are handed back to the owner form.
    ''' </summary>
    Private mdsHandsetTrackableDetail As DataSet
    Private mdsSimTrackableDetail As DataSet
    ''' <summary>
    ''' Outcome of the last ProductIDs assignment: set True on entry and False on every rejection
    ''' path.
    ''' </summary>
    Private mbSearchCompleted As Boolean
    Private iProductIDs() As Integer


    ''' <summary>
    ''' Value snapshot of the chosen exchange product. AddProduct builds it, it is boxed into
    ''' txtExchangeProductName.Tag, and btnReturn_Click unboxes it. pProductID 0 means no product.
    ''' AddProduct never fills pTrackableFormatNumber or pConnectionComponentID, so they keep their
    ''' defaults.
    ''' </summary>
    Public Structure Product
        Dim pProductID As Integer
        Dim pProductCode As String
        Dim pName As String
        Dim pQty As Integer
        Dim pProductTypeID As Integer
        Dim pTrackableItemID As Integer
        Dim pProductClassID As Integer
        Dim pCommissionProviderID As Integer
        Dim pTrackableFormatNumber As DataRow
        Dim PaymentTermID As Integer
        Dim pEBusinessProcessID As Integer
        Dim pConnectionComponentID As Integer
        Dim pReturnComponentID As Integer

    End Structure

#End Region

#Region "Constant"
    ''' <summary>
    ''' Height with every panel shown. IniSettings subtracts the heights of the hidden panels; for
    ''' example, a return hides only pnlExchange, giving 430 minus pnlExchange.Height.
    ''' </summary>
    Private Const FRM_HEIGHT As Integer = 430
    Private Const EXCHANGEWIDTH As Integer = 810
    Private Const RETURNWIDTH As Integer = 810
    ''' <summary>
    ''' Disconnection shows only the return-option panel, so the form is narrowed to this width
    ''' instead of 810.
    ''' </summary>
    Private Const DISCONNECTEDWIDTH As Integer = 300
#End Region

#Region "Property"

    ''' <summary>
    ''' Must be set before AddTrackableDetail receives a handset row with a negative
    ''' TrackableItemID. Otherwise the read of tblTrackableNumber throws, and AddTrackableDetail
    ''' reports it in a message box.
    ''' </summary>
    Public Property HandsetTrackableDetail() As DataSet
        Get
            Return mdsHandsetTrackableDetail
        End Get
        Set(ByVal Value As DataSet)
            mdsHandsetTrackableDetail = Value
        End Set
    End Property

    ''' <summary>
    ''' Sim counterpart of HandsetTrackableDetail. It is read for negative TrackableItemIDs and
    ''' passed to the owner form when a Sim exchange is confirmed.
    ''' </summary>
    Public Property SimTrackableDetail() As DataSet
        Get
            Return mdsSimTrackableDetail
        End Get
        Set(ByVal Value As DataSet)
            mdsSimTrackableDetail = Value
        End Set
    End Property
    ''' <summary>
    ''' Lets a caller check, right after assigning ProductIDs, whether the product passed every
    ''' check.
    ''' </summary>
    Public Property SeachCompleted() As Boolean
        Get
            Return mbSearchCompleted
        End Get
        Set(ByVal Value As Boolean)
            mbSearchCompleted = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' The tables are kept as references rather than copied, so RejectChanges, flag updates and
    ''' added rows all affect the caller's data. ItemReturnOption is the Integer form of
    ''' ReturnOption: 1 return, 2 exchange, 3 disconnect.
    ''' </summary>
    Public Sub New(ByRef ConnectionTable As DataTable, ByRef ConnectionComponentTable As DataTable, ByRef ReturnDisplayTable As DataTable, _
                    ByVal ItemReturnOption As Integer, ByVal ConnectionComponentID As Integer)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.dtConnection = ConnectionTable
        Me.dtConnectionComponent = ConnectionComponentTable
        Me.dtReturnDispaly = ReturnDisplayTable
        ' The cast does not validate the value. Anything other than 1–3 matches no Case in
        ' IniSettings and falls into the exchange branch of btnReturn_Click.
        miItemReturnOption = CType(ItemReturnOption, ReturnOption)
        miConnectionComponentID = ConnectionComponentID

    End Sub
    ''' <summary>
    ''' All layout and data loading happens in IniSettings, which catches and reports its own
    ''' errors. The form therefore still opens if a lookup fails.
    ''' </summary>
    Private Sub frmDealerConnectionReturnOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IniSettings()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Entry point for choosing an exchange product, called from the combo handler and the KeyUp
    ''' handler. drTrackableItem is the dispatched-item row when one was found. Each ID is checked
    ''' by product type, and any failure shows a message and leaves with SeachCompleted False. Each
    ''' accepted ID overwrites txtExchangeProductName.Tag, so only the last one counts; callers in
    ''' this file always pass a single ID.
    ''' </summary>
    Public Overloads WriteOnly Property ProductIDs(Optional ByVal drTrackableItem As DataRow = Nothing) As Integer()
        Set(ByVal Value As Integer())
            Dim pProduct As Product
            Dim iProductID As Integer
            ' Holds the row's ItemStatusID, or 0 when no row is given. A value of 13 skips the
            ' supplier check below, matching the non-stock comment.
            Dim iKBatchID As Integer = 0
            Dim drHandsetList() As DataRow
            Dim drTariffList() As DataRow
            SeachCompleted = True
            If drTrackableItem IsNot Nothing Then
                ' CInt throws on a DBNull status. The exception propagates to the calling
                ' handler's Catch.
                iKBatchID = CInt(drTrackableItem.Item("ItemStatusID"))
            End If

            iProductIDs = Value
            For Each iProductID In iProductIDs
                ' Handset path. It reads drTrackableItem unguarded at the AddProduct call, so it
                ' expects the dispatched-item row; both KeyUp call sites pass one.
                If miProductTypeID = 1 Then 'Handset
                    If iKBatchID <> 13 Then
                        ' Check to see if product can be supply by selected service provider only for non-stock item
                        If Not IsHasProductSupplier(iProductID, 0) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If
                    End If

                    ' Note: We no longer support one connection handset to two tariffs
                    drHandsetList = dtConnectionComponent.Select("(ProductTypeID =2 or ProductTypeID=3) and isnull(bReturned,0)=0")
                    If Not drHandsetList Is Nothing AndAlso drHandsetList.Length > 0 Then
                        ' Case of Handset + Tariff
                        If Not IsHandsetTariffInMatrix(iProductID, CInt(drHandsetList(0).Item("ProductID")), miNetworkID, miServiceProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If
                    End If

                    ' Compares the item's supplier with the supplier that the connection
                    ' definition sets for handsets. See IsProductSupplierValid for the cases that
                    ' pass.
                    If Not IsProductSupplierValid(drTrackableItem, miProductTypeID) Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                        SeachCompleted = False
                        Exit Property
                    End If
                    ' AddProduct also writes the code and name text boxes as a side effect.
                    pProduct = AddProduct(iProductID, miServiceProviderID, CInt(drTrackableItem.Item("TrackableItemID")))
                    ' A pProductID of 0 is AddProduct's signal that the product is not in the
                    ' cache or that reading it failed.
                    If pProduct.pProductID = 0 Then
                        txtExchangeProductName.Tag = Nothing
                        SeachCompleted = False
                        Exit Property
                    End If
                    ' Shows the trackable number and stores the row in
                    ' txtExchangeTrackableItem.Tag. btnReturn_Click needs that tag for handsets.
                    AddTrackableDetail(drTrackableItem, miProductTypeID, False)
                    txtExchangeProductName.Tag = pProduct
                ElseIf miProductTypeID = 2 Or miProductTypeID = 3 Then 'Tariff
                    If Not IsHasProductSupplier(iProductID, miServiceProviderID) Then
                        If IsHasProductSupplier(iProductID, 0) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Product_NotAValidSupplier"), MsgBoxStyle.Information, "calritro connect")
                        Else
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                        End If
                        SeachCompleted = False
                        Exit Property
                    End If
                    ' Note: We no longer support one connection handset to two tariffs
                    drTariffList = dtConnectionComponent.Select("ProductTypeID =1 and isnull(bReturned,0)=0")
                    If Not drTariffList Is Nothing AndAlso drTariffList.Length > 0 Then
                        ' Case of Handset + Tariff
                        If Not IsHandsetTariffInMatrix(CInt(drTariffList(0).Item("ProductID")), iProductID, miNetworkID, miServiceProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If
                    End If

                    ' Tariffs carry no trackable item, so AddProduct records TrackableItemID 0.
                    pProduct = AddProduct(iProductID, miServiceProviderID, 0)
                    If pProduct.pProductID = 0 Then
                        txtExchangeProductName.Tag = Nothing
                        SeachCompleted = False
                        Exit Property
                    End If
                    txtExchangeProductName.Tag = pProduct

                ElseIf miProductTypeID = 5 Then 'Sim
                    ' Choosing from the combo passes no row, so only the product is set. Scanning
                    ' or typing a number passes the found row, which also fills the trackable
                    ' number and tag.
                    If Not drTrackableItem Is Nothing Then
                        pProduct = AddProduct(iProductID, miServiceProviderID, CInt(drTrackableItem.Item("TrackableItemID")))
                        AddTrackableDetail(drTrackableItem, miProductTypeID, False)
                    Else
                        pProduct = AddProduct(iProductID, miServiceProviderID, 0)
                    End If
                    If pProduct.pProductID = 0 Then
                        txtExchangeProductName.Tag = Nothing
                        SeachCompleted = False
                        Exit Property
                    End If
                    txtExchangeProductName.Tag = pProduct

                Else ' Trackable, Accessory, Service

                End If

            Next
        End Set
    End Property
    ''' <summary>
    ''' Stores the row in the tag before any lookup, so the tag is set even if reading the number
    ''' fails. For a negative TrackableItemID the number comes from the locally held datasets;
    ''' otherwise it is fetched from the service. Handsets read format type 1 and Sims read type 2.
    ''' Errors end in a message box and are not rethrown, so ProductIDs continues after a failure
    ''' here.
    ''' </summary>
    Public Sub AddTrackableDetail(ByVal drTrackableItem As DataRow, ByVal ProductTypeID As Integer, Optional ByVal InitialAdding As Boolean = False)
        Dim ds As DataSet
        Try
            txtExchangeTrackableItem.Tag = drTrackableItem
            If drTrackableItem.Item("TrackableItemID") < 0 Then
                If ProductTypeID = 1 Then 'Handset
                    txtExchangeTrackableItem.Text = CStr(mdsHandsetTrackableDetail.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")(0).Item("TrackableNo"))
                ElseIf ProductTypeID = 5 Then ' Sim
                    ' A locally held Sim number prefers format type 2 and falls back to type 3. If
                    ' neither exists, indexing (0) throws into the Catch below.
                    If mdsSimTrackableDetail.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ").Length = 0 Then
                        txtExchangeTrackableItem.Text = CStr(mdsSimTrackableDetail.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =3 ")(0).Item("TrackableNo"))
                    Else
                        txtExchangeTrackableItem.Text = CStr(mdsSimTrackableDetail.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0).Item("TrackableNo"))
                    End If
                Else 'Accessory, Tariff, Trackable.
                End If
            Else
                ' The service lookup has no type-3 fallback. A Sim with no type-2 number throws
                ' into the Catch.
                ds = oWS.TrackableNumberRows(CInt(drTrackableItem.Item("TrackableItemID")), cSession.DealerCode)
                If ProductTypeID = 1 Then 'Handset
                    txtExchangeTrackableItem.Text = CStr(ds.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")(0).Item("TrackableNo"))
                ElseIf ProductTypeID = 5 Then ' Sim
                    txtExchangeTrackableItem.Text = CStr(ds.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0).Item("TrackableNo"))
                Else 'Accessory, Tariff, Trackable.
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Configures the three modes. Disconnection shows only the return-option panel; exchange shows
    ''' the return and exchange panels; return shows the return and return-option panels. For
    ''' example, disconnection sets the height to 430 minus pnlReturn.Height and pnlExchange.Height,
    ''' and the width to 300.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Select Case miItemReturnOption
                Case ReturnOption.ConnectionDisconnection
                    pnlReturn.Visible = False
                    pnlReturnOption.Visible = True
                    pnlExchange.Visible = False
                    dtpDisconnectedDate.Value = Now.Date
                    Me.Height = FRM_HEIGHT - (pnlReturn.Height + pnlExchange.Height)
                    Me.Width = DISCONNECTEDWIDTH
                    Me.Text = TranslateText("disconnect connection", "")
                    ' Disconnection starts with the Disconnected status and with Return All
                    ' ticked. btnReturn_Click therefore flags every active component as returned
                    ' unless the user clears the box.
                    miConnectionStatusID = cEnums.ConnectionStatus.Disconnected
                    chkReturnAll.Checked = True
                Case ReturnOption.ItemExchange
                    pnlReturn.Visible = True
                    pnlReturnOption.Visible = False
                    pnlExchange.Visible = True
                    ' Changing this date fires dtpConnectedDate_TextChanged, which copies it into
                    ' dtpDisconnectedDate. The replaced component's end date thus equals the new
                    ' component's start date.
                    dtpConnectedDate.Value = Now.Date
                    Me.Height = FRM_HEIGHT - pnlReturnOption.Height
                    Me.Width = EXCHANGEWIDTH
                    Me.Text = TranslateText("exchange item", "")
                Case ReturnOption.ItemReturn
                    pnlReturn.Visible = True
                    pnlReturnOption.Visible = True
                    pnlExchange.Visible = False
                    dtpDisconnectedDate.Value = Now.Date
                    Me.Height = FRM_HEIGHT - pnlExchange.Height
                    Me.Width = RETURNWIDTH
                    Me.Text = TranslateText("return item", "")
            End Select
            ' Disconnection skips the component lookup and detail loading. The product type stays
            ' 0, and the definition tables and network fields are never loaded in that mode.
            If miItemReturnOption <> ReturnOption.ConnectionDisconnection Then
                ' CurrentRows excludes deleted rows. If no row matches, indexing (0) throws, and
                ' the handler below shows the message and skips the rest of the setup.
                miProductTypeID = CInt(dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID, Nothing, DataViewRowState.CurrentRows)(0).Item("ProductTypeID"))
                ' Handsets are chosen by trackable number, so only the scan controls show. Sims
                ' use the combo plus scanning. Every other type uses the search button and has no
                ' trackable item.
                Select Case miProductTypeID
                    Case cEnums.ProducType.Handset
                        txtExchangeProductName.Visible = True
                        cboExchangeProductName.Visible = False
                        btnExchangeProductSearch.Visible = False
                        txtExchangeTrackableItem.Visible = True
                        btnScanItem.Visible = True
                        lblTrackableNo.Visible = True
                    Case cEnums.ProducType.Sim
                        txtExchangeProductName.Visible = False
                        cboExchangeProductName.Visible = True
                        btnExchangeProductSearch.Visible = False
                        txtExchangeTrackableItem.Visible = True
                        btnScanItem.Visible = True
                        lblTrackableNo.Visible = True
                    Case Else
                        txtExchangeProductName.Visible = True
                        cboExchangeProductName.Visible = False
                        btnExchangeProductSearch.Visible = True
                        txtExchangeTrackableItem.Visible = False
                        btnScanItem.Visible = False
                        lblTrackableNo.Visible = False
                End Select
                LoadReturnItemDetail()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the read-only return fields from the chosen component and loads the cached definition
    ''' tables. It then derives the network, service provider and dealer, and asks the service for
    ''' the network and dealer names. The Sim product list is loaded only for a Sim exchange.
    ''' </summary>
    Private Sub LoadReturnItemDetail()
        Try
            txtReturnProductCode.Text = CStr(dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID, Nothing, DataViewRowState.CurrentRows)(0).Item("ComponentCode"))
            txtReturnProductName.Text = CStr(dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID, Nothing, DataViewRowState.CurrentRows)(0).Item("ComponentName"))
            txtReturnTrackableNo.Text = CStr(dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID, Nothing, DataViewRowState.CurrentRows)(0).Item("TrackableInfo"))

            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtProduct = cSession.dsCache.Tables("tblProduct")
            Dim drConnectionDefinition As DataRow

            ' The definition row must exist in the cache. Otherwise indexing (0) throws, and the
            ' message box below leaves the remaining fields empty.
            miConnectionDefinitionID = CInt(dtConnection.Rows(0).Item("ConnectionDefinitionID"))
            drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID =" & miConnectionDefinitionID)(0)

            miNetworkID = CInt(drConnectionDefinition.Item("NetworkID"))
            miServiceProviderID = CInt(drConnectionDefinition.Item("ServiceProviderID"))
            miDealerID = CInt(dtConnection.Rows(0).Item("DealerID"))

            txtNetwork.Text = CStr(oWS.NetworkSelect(miNetworkID, cSession.DealerCode).Tables(0).Rows(0).Item("Name"))
            txtServiceProvider.Text = CStr(drConnectionDefinition.Item("ServiceProviderName"))

            ' Session credentials are assigned to the service object before the dealer lookup. The
            ' network lookup above runs before this assignment.
            Dim Auth As New ws.cCalritroAuthentication
            Auth.UserName = cSession.UserName
            Auth.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = Auth
            txtDealer.Text = CStr(oWS.CustomerSearchSaleForID(miDealerID, cSession.DealerCode).Tables("tblCustomerSearch").Rows(0).Item("CustomerDispayName"))

            ' Uses And rather than AndAlso, so both sides are evaluated. Neither side has a side
            ' effect.
            If miItemReturnOption = ReturnOption.ItemExchange And miProductTypeID = cEnums.ProducType.Sim Then
                LoadSimCardDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the definition's Sim component (type 5), takes its supplier (DBNull becomes 0) and its
    ''' allowed product classes. It runs one product search per class and merges the results into
    ''' one table bound to the combo. With no Sim component in the definition, the Sim controls are
    ''' disabled instead.
    ''' </summary>
    Private Sub LoadSimCardDetail()
        Dim drConnectDefinitionComponent() As DataRow
        Dim drConnectDefinitionComponentProductClass() As DataRow
        Dim drCDC As DataRow
        Dim iSupplierID As Integer
        Try
            drConnectDefinitionComponent = dtConnectionDefinitionComponent.Select("ProductTypeID=5 and ConnectionDefinitionID =" & miConnectionDefinitionID)
            If Not drConnectDefinitionComponent Is Nothing AndAlso drConnectDefinitionComponent.Length > 0 Then
                ' IIf evaluates both branches, but CInt is applied only to the chosen value. A
                ' DBNull SupplierID therefore becomes 0 without throwing.
                iSupplierID = CInt(IIf(IsDBNull(drConnectDefinitionComponent(0).Item("SupplierID")), 0, drConnectDefinitionComponent(0).Item("SupplierID")))

                drConnectDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & drConnectDefinitionComponent(0).Item("ConnectionDefinitionComponentID"))
                Dim dtProduct As DataTable
                ' The first search result becomes the table and later ones are merged into it.
                ' With no class rows the local table stays Nothing, so binding it below throws
                ' into the handler and the combo stays unbound.
                For Each drCDC In drConnectDefinitionComponentProductClass
                    If dtProduct Is Nothing Then
                        dtProduct = oWS.ProductSearch("", "", "", iSupplierID, "", 1, CInt(drCDC.Item("ProductClassID")), 0, "", cSession.DealerCode).Tables(0)
                    Else
                        dtProduct.Merge(oWS.ProductSearch("", "", "", iSupplierID, "", 1, CInt(drCDC.Item("ProductClassID")), 0, "", cSession.DealerCode).Tables(0))
                    End If
                Next
                ' DisplayMember and ValueMember are set before DataSource, so binding uses them at
                ' once. SelectedValue then yields the ProductID that the handlers read.
                cboExchangeProductName.DisplayMember = "Name"
                cboExchangeProductName.ValueMember = "ProductID"
                cboExchangeProductName.DataSource = dtProduct.DefaultView
            Else ' Default for Sim Product is 1 thing only.
                cboExchangeProductName.DataSource = Nothing
                ' A disabled combo also makes cboExchangeProductName_SelectedIndexChanged skip
                ' ProductIDs. No Sim product can then be chosen.
                cboExchangeProductName.Enabled = False
                txtExchangeTrackableItem.Enabled = False
                btnScanItem.Enabled = False
                txtExchangeTrackableItem.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Control Event"
    ''' <summary>
    ''' The tables are modified only in btnReturn_Click, so cancelling leaves the caller's data as
    ''' it was before the form opened.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the chosen action to the shared tables, then closes the form. ValidateReturn
    ''' refusing, or a missing exchange tag, exits early and leaves the form open. An exception
    ''' part-way through keeps the row edits already made and skips Close.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Dim pProduct As Product
        Dim drConnectionComponent() As DataRow
        Dim drNewConnectionComponent As DataRow
        Dim drNewReturnDisplay As DataRow
        Dim drConnectionComponentReturned As DataRow
        Dim drReturnItem As DataRow
        Dim drConnection As DataRow
        Try
            If miItemReturnOption = ReturnOption.ItemReturn Then
                ' ValidateReturn may turn a single return into a full disconnection by ticking
                ' chkReturnAll and setting miConnectionStatusID. The branch below then follows
                ' those values.
                If Not ValidateReturn() Then Exit Sub
                If chkReturnAll.Checked Then
                    ' RejectChanges rolls both tables back to their last accepted state, dropping
                    ' pending flags and added rows. Every still-present component is then
                    ' re-flagged from that baseline.
                    dtConnectionComponent.RejectChanges()
                    dtReturnDispaly.RejectChanges()
                    drConnectionComponent = dtConnectionComponent.Select("isnull(bReturned,0) =0")
                    If Not drConnectionComponent Is Nothing AndAlso drConnectionComponent.Length > 0 Then
                        For Each drReturnItem In drConnectionComponent
                            drReturnItem.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                            drReturnItem.Item("bActive") = 0
                            drReturnItem.Item("bReturned") = 1
                            ' Each new row is added to the table before its columns are filled.
                            ' Code, name and trackable info are copied from the component being
                            ' returned.
                            drNewReturnDisplay = dtReturnDispaly.NewRow
                            dtReturnDispaly.Rows.Add(drNewReturnDisplay)
                            drNewReturnDisplay.Item("ConnectionComponentID") = drReturnItem.Item("ConnectionComponentID")
                            drNewReturnDisplay.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drNewReturnDisplay.Item("ProductCode") = drReturnItem.Item("ComponentCode")
                            drNewReturnDisplay.Item("ProductName") = drReturnItem.Item("ComponentName")
                            drNewReturnDisplay.Item("TrackableInfo") = drReturnItem.Item("TrackableInfo")
                            drNewReturnDisplay.Item("ExchangeWith") = ""
                        Next
                    End If
                Else
                    ' A single return does not roll back pending edits first, so earlier
                    ' unaccepted returns in the caller's tables are kept.
                    drConnectionComponentReturned = dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID)(0)
                    drConnectionComponentReturned.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                    drConnectionComponentReturned.Item("bActive") = 0
                    drConnectionComponentReturned.Item("bReturned") = 1
                    drNewReturnDisplay = dtReturnDispaly.NewRow
                    dtReturnDispaly.Rows.Add(drNewReturnDisplay)
                    drNewReturnDisplay.Item("ConnectionComponentID") = drConnectionComponentReturned.Item("ConnectionComponentID")
                    drNewReturnDisplay.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drNewReturnDisplay.Item("ProductCode") = drConnectionComponentReturned.Item("ComponentCode")
                    drNewReturnDisplay.Item("ProductName") = drConnectionComponentReturned.Item("ComponentName")
                    drNewReturnDisplay.Item("TrackableInfo") = drConnectionComponentReturned.Item("TrackableInfo")
                    drNewReturnDisplay.Item("ExchangeWith") = ""
                End If
                ' Outside disconnection mode, miConnectionStatusID is set only when
                ' ValidateReturn's prompt was accepted. Otherwise it stays 0 and neither branch
                ' touches the connection row.
                If miConnectionStatusID = 4 Then
                    drConnection = dtConnection.Rows(0)
                    drConnection.Item("bActive") = 0
                    drConnection.Item("ConnectionStatusID") = miConnectionStatusID
                ElseIf miConnectionStatusID = cEnums.ConnectionStatus.Disconnected Then
                    drConnection = dtConnection.Rows(0)
                    drConnection.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                    drConnection.Item("bActive") = 0
                    drConnection.Item("ConnectionStatusID") = miConnectionStatusID
                End If

            ElseIf miItemReturnOption = ReturnOption.ConnectionDisconnection Then

                ' Disconnection also rolls back pending edits before flagging. Rows returned
                ' earlier but not yet accepted become active again and are then deactivated here.
                dtConnectionComponent.RejectChanges()
                dtReturnDispaly.RejectChanges()
                Dim ConnectionComponentDetail() As DataRow
                Dim dr As DataRow
                ' Selects by bActive = 1, not by bReturned. Components already inactive are not
                ' touched.
                ConnectionComponentDetail = dtConnectionComponent.Select("bActive =1")
                If Not ConnectionComponentDetail Is Nothing AndAlso ConnectionComponentDetail.Length > 0 Then

                    For Each dr In ConnectionComponentDetail
                        dr.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                        dr.Item("bActive") = 0

                        ' With Return All cleared, components are only deactivated and dated. They
                        ' are not marked returned and get no display row.
                        If chkReturnAll.Checked Then
                            dr.Item("bReturned") = 1
                            drNewReturnDisplay = dtReturnDispaly.NewRow
                            dtReturnDispaly.Rows.Add(drNewReturnDisplay)
                            drNewReturnDisplay.Item("ConnectionComponentID") = dr.Item("ConnectionComponentID")
                            drNewReturnDisplay.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drNewReturnDisplay.Item("ProductCode") = dr.Item("ComponentCode")
                            drNewReturnDisplay.Item("ProductName") = dr.Item("ComponentName")
                            drNewReturnDisplay.Item("TrackableInfo") = dr.Item("TrackableInfo")
                            drNewReturnDisplay.Item("ExchangeWith") = ""
                        End If
                    Next
                End If
                ' The connection row is marked disconnected whether or not any active component
                ' was found.
                drConnection = dtConnection.Rows(0)
                drConnection.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                drConnection.Item("bActive") = 0
                drConnection.Item("ConnectionStatusID") = cEnums.ConnectionStatus.Disconnected
            Else ' Case of Item Exchange

                ' Validation Exchange
                If miProductTypeID = cEnums.ProducType.Handset Or miProductTypeID = cEnums.ProducType.Sim Then
                    ' Or evaluates both tests. Handsets and Sims need both a product and a
                    ' trackable row. After a Sim is chosen in the combo the trackable tag is
                    ' cleared, so the user must still scan or enter a number, or this exits
                    ' silently.
                    If txtExchangeProductName.Tag Is Nothing Or txtExchangeTrackableItem.Tag Is Nothing Then
                        Exit Sub
                    End If
                Else
                    If txtExchangeProductName.Tag Is Nothing Then
                        Exit Sub
                    End If
                End If
                ' CalritroOwner must be a frmDealerConnectionReturn, or the cast throws and the
                ' Catch reports it. The caller receives the trackable datasets used for negative
                ' IDs.
                If miProductTypeID = cEnums.ProducType.Handset Then
                    ' Set trackable sale detail for Handset
                    CType(CalritroOwner, frmDealerConnectionReturn).HandsetTrackableDetail = mdsHandsetTrackableDetail
                ElseIf miProductTypeID = cEnums.ProducType.Sim Then
                    ' Set Trackable for Sim product
                    CType(CalritroOwner, frmDealerConnectionReturn).SimTrackableDetail = mdsSimTrackableDetail
                End If


                ' Validation pass
                drConnectionComponentReturned = dtConnectionComponent.Select("ConnectionComponentID =" & miConnectionComponentID)(0)
                ' dtpDisconnectedDate is kept in step with dtpConnectedDate, so the replaced
                ' component ends on the day the new one starts.
                drConnectionComponentReturned.Item("DisconnectedDate") = dtpDisconnectedDate.Value.Date
                drConnectionComponentReturned.Item("bActive") = 0
                drConnectionComponentReturned.Item("bReturned") = 1

                ' Update the new item into connection detail
                drNewConnectionComponent = dtConnectionComponent.NewRow
                ' The new component row is added before its columns are filled in the With block
                ' below.
                dtConnectionComponent.Rows.Add(drNewConnectionComponent)
                ' Unboxes the Product stored by ProductIDs. Because it is a structure, its fields
                ' reflect the state when it was stored.
                pProduct = CType(txtExchangeProductName.Tag, Product)

                ' The trackable tag is Nothing for types without trackable items. In that case
                ' TrackableItemID and TrackableInfo are left unset on the new row.
                drReturnItem = CType(txtExchangeTrackableItem.Tag, DataRow)
                ' Define for New Connection Component
                drConnection = dtConnection.Rows(0)

                ' The new component gets quantity 1 and the connection's ID, and the service
                ' provider becomes its commission provider. ReturnComponentID links it to the
                ' component it replaces.
                With drNewConnectionComponent
                    .Item("ConnectionID") = drConnection.Item("ConnectionID")
                    .Item("ProductID") = pProduct.pProductID
                    .Item("Quantity") = 1
                    If Not drReturnItem Is Nothing Then .Item("TrackableItemID") = drReturnItem.Item("TrackableItemID")
                    .Item("ActivatedDate") = dtpConnectedDate.Value.Date
                    .Item("bActive") = 1
                    .Item("CommissionProviderID") = miServiceProviderID
                    .Item("ReturnComponentID") = miConnectionComponentID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("ProductTypeID") = miProductTypeID
                    .Item("ComponentCode") = pProduct.pProductCode
                    .Item("ComponentName") = pProduct.pName
                    ' TrackableInfo comes from the row's TrackableNumbers column. Rows placed in
                    ' the trackable tag must therefore carry that column.
                    If Not drReturnItem Is Nothing Then .Item("TrackableInfo") = drReturnItem.Item("TrackableNumbers")
                End With

                ' The display row describes the returned component. ExchangeWith names the
                ' replacement, for example "Name (TrackableInfo)" when a trackable item is
                ' involved, or just the name otherwise.
                drNewReturnDisplay = dtReturnDispaly.NewRow
                dtReturnDispaly.Rows.Add(drNewReturnDisplay)
                drNewReturnDisplay.Item("ConnectionComponentID") = drConnectionComponentReturned.Item("ConnectionComponentID")
                drNewReturnDisplay.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drNewReturnDisplay.Item("ProductCode") = drConnectionComponentReturned.Item("ComponentCode")
                drNewReturnDisplay.Item("ProductName") = drConnectionComponentReturned.Item("ComponentName")
                drNewReturnDisplay.Item("TrackableInfo") = drConnectionComponentReturned.Item("TrackableInfo")
                If drReturnItem Is Nothing Then
                    drNewReturnDisplay.Item("ExchangeWith") = drNewConnectionComponent.Item("ComponentName")
                Else
                    drNewReturnDisplay.Item("ExchangeWith") = drNewConnectionComponent.Item("ComponentName") & " (" & drNewConnectionComponent.Item("TrackableInfo") & ")"
                End If
                ' End of Item exchange
            End If
            ' Reached only when one of the three branches finished without an early Exit Sub or an
            ' exception.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' SelectedIndexChanged also fires while the combo is being bound, which is why the Enabled and
    ''' Items.Count checks come first. A SelectedValue of 0 clears the chosen product. Any other
    ''' value runs the ProductIDs checks.
    ''' </summary>
    Private Sub cboExchangeProductName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchangeProductName.SelectedIndexChanged
        Try
            If cboExchangeProductName.Enabled AndAlso cboExchangeProductName.Items.Count > 0 Then
                If cboExchangeProductName.SelectedValue = 0 Then
                    txtExchangeProductName.Tag = Nothing
                    Exit Sub
                End If
                ProductIDs() = New Integer() {CInt(cboExchangeProductName.SelectedValue)}
            End If
            ' A new product invalidates any earlier trackable item, so the scanned row and text
            ' are cleared after every product change. The user has to scan again.
            txtExchangeTrackableItem.Tag = Nothing
            txtExchangeTrackableItem.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the product search as a modal dialog owned by this form, then disposes it. For either
    ''' tariff type it searches type 2 and passes the still-present handset's ProductID, or 0 when
    ''' none is present.
    ''' </summary>
    Private Sub btnExchangeProductSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchangeProductSearch.Click
        Dim ProductSearchForm As frmProductSearchForChannels
        Dim drConnectionComponent() As DataRow
        Dim iReferenceProductID As Integer
        Try
            If miProductTypeID = 2 Or miProductTypeID = 3 Then
                iReferenceProductID = 0
                drConnectionComponent = dtConnectionComponent.Select("ProductTypeID =1 and isnull(bReturned,0)=0")
                If Not drConnectionComponent Is Nothing AndAlso drConnectionComponent.Length > 0 Then
                    iReferenceProductID = CInt(drConnectionComponent(0).Item("ProductID"))
                End If
                ProductSearchForm = New frmProductSearchForChannels(SaleOrderChannel.All, 2, iReferenceProductID, 0, False, False, PriceType.Consumer, miNetworkID, miConnectionDefinitionID, False, Nothing, False, 0, 0, 0, 0, False)
            Else
                ProductSearchForm = New frmProductSearchForChannels(SaleOrderChannel.All, miProductTypeID, 0, 0, False, False, PriceType.Consumer, miNetworkID, miConnectionDefinitionID, False, Nothing, False, 0, 0, 0, 0, False)
            End If
            ProductSearchForm.CalritroOwner = Me
            ProductSearchForm.StartPosition = FormStartPosition.CenterScreen
            ProductSearchForm.ShowDialog()
            ProductSearchForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Also called from the KeyUp handler with the text box as sender. In that case a handset
    ''' search is prefilled with the typed number, and a Sim opens the manual-add form instead of
    ''' the dispatched-items list. Option Compare Text makes the control-name comparison
    ''' case-insensitive.
    ''' </summary>
    Private Sub btnScanItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanItem.Click
        Dim ProductSearchForm As frmProductSearchForChannels
        Dim bEnterTrackableNo As Boolean
        Try
            If miProductTypeID = 1 Then 'Handset
                ProductSearchForm = New frmProductSearchForChannels(miDealerID, 1, 0, miNetworkID, miConnectionDefinitionID, 0)
                ProductSearchForm.CalritroOwner = Me
                ProductSearchForm.StartPosition = FormStartPosition.CenterScreen
                If TypeOf sender Is TextBox Then
                    If CType(sender, TextBox).Name = "txtExchangeTrackableItem" Then
                        ProductSearchForm.TackableNumber = txtExchangeTrackableItem.Text.Trim
                    End If
                End If
                ProductSearchForm.ShowDialog()
                ProductSearchForm.Dispose()

            ElseIf miProductTypeID = 5 Then ' Sim card

                ' Sim scanning needs a product list in the combo. When no Sim component is
                ' defined, the combo is unbound and nothing opens.
                If cboExchangeProductName.Items.Count > 0 Then
                    Dim iProductID As Integer
                    Dim Description As String = ""
                    Dim iProductClassID As Integer = 0
                    Dim DispatchedItemsForm As frmSelectingDispachedItems


                    iProductID = CInt(cboExchangeProductName.SelectedValue)

                    bEnterTrackableNo = False
                    If TypeOf sender Is TextBox Then
                        If CType(sender, TextBox).Name = "txtExchangeTrackableItem" Then
                            bEnterTrackableNo = True
                        End If
                    End If

                    If bEnterTrackableNo Then
                        ' The description is looked up in the cached product field, not in the
                        ' combo's table. The product must exist there, or indexing (0) throws into
                        ' the handler.
                        Description = CStr(dtProduct.Select("ProductID =" & iProductID)(0).Item("Name"))
                        Dim AddTrackableForm As New frmAddTrackableItemsManually(iProductID, Description, txtExchangeTrackableItem.Text.Trim, cEnums.ProducType.Sim, miServiceProviderID)
                        AddTrackableForm.CalritroOwner = Me
                        AddTrackableForm.StartPosition = FormStartPosition.CenterScreen
                        AddTrackableForm.ShowDialog()
                        AddTrackableForm.Dispose()
                    Else
                        ' A positive product ID limits the dispatched list to that product.
                        ' Otherwise the product filter is 0, and the class is taken from the
                        ' cached row with that ID.
                        If iProductID > 0 Then
                            Description = CStr(dtProduct.Select("ProductID =" & iProductID)(0).Item("Name"))
                            DispatchedItemsForm = New frmSelectingDispachedItems(iProductID, Description, miDealerID, cEnums.ProducType.Sim, miServiceProviderID, 0)
                        Else
                            iProductClassID = CInt(dtProduct.Select("ProductID =" & iProductID)(0).Item("ProductClassID"))
                            DispatchedItemsForm = New frmSelectingDispachedItems(0, Description, miDealerID, cEnums.ProducType.Sim, miServiceProviderID, iProductClassID)
                        End If

                        DispatchedItemsForm.StartPosition = FormStartPosition.CenterScreen

                        DispatchedItemsForm.CalritroOwner = Me

                        DispatchedItemsForm.ShowDialog()
                        DispatchedItemsForm.Dispose()
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Acts only on Enter. The typed number is searched in stages: first the dealer's dispatched
    ''' items, then the same search with the final flag set to True, which is accepted only for
    ''' connection status 4, 5 or 6. Last comes the general trackable list, which separates a known
    ''' but unsuitable item from an unknown one. An unknown number can open the scan dialog.
    ''' </summary>
    Private Sub txtExchangeTrackableItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExchangeTrackableItem.KeyUp
        Dim ds As DataSet
        Dim iProductID As Integer
        Dim iProductTypeID As Integer
        Try
            If e.KeyCode <> Keys.Enter Then Exit Sub
            If miProductTypeID = 1 Then
                If txtExchangeTrackableItem.Text.Trim <> "" Then
                    ds = oWS.DispatchedItemDetails(0, miDealerID, 4, txtExchangeTrackableItem.Text.Trim, 0, 0, False, cSession.DealerCode)
                    If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                        iProductID = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                        iProductTypeID = CInt(ds.Tables(0).Rows(0).Item("ProductTypeID"))
                        ' The found item must itself be a handset. Any other type clears the code,
                        ' name and both tags.
                        If iProductTypeID = 1 Then
                            ' Passes the found row so that ProductIDs can apply the status and
                            ' supplier checks and show the trackable number.
                            ProductIDs(ds.Tables(0).Rows(0)) = New Integer() {iProductID}
                        Else
                            MsgBox(TranslateText("NotValidItem_Msg"), MsgBoxStyle.Information, "calritro connect")
                            txtExchangeProductCode.Text = ""
                            txtExchangeProductName.Text = ""
                            txtExchangeTrackableItem.Tag = Nothing
                            txtExchangeProductName.Tag = Nothing
                        End If
                    Else
                        ds = oWS.DispatchedItemDetails(0, miDealerID, 4, txtExchangeTrackableItem.Text.Trim, 0, 0, True, cSession.DealerCode)
                        If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                            Dim ProductID As Integer
                            Dim ProductTypeID As Integer
                            Dim ConnectionStatusID As Integer
                            ProductID = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                            ProductTypeID = CInt(ds.Tables(0).Rows(0).Item("ProductTypeID"))
                            ConnectionStatusID = CInt(ds.Tables(0).Rows(0).Item("ConnectionStatusID"))
                            If ProductTypeID = 1 Then
                                ' Items whose connection status is not 4, 5 or 6 are reported as
                                ' already connected and cleared.
                                If ConnectionStatusID = 4 Or ConnectionStatusID = 5 Or ConnectionStatusID = 6 Then
                                    ProductIDs(ds.Tables(0).Rows(0)) = New Integer() {ProductID}
                                Else
                                    MsgBox("Entered item is already connected.", MsgBoxStyle.Information, "calritro connect")
                                    txtExchangeProductCode.Text = ""
                                    txtExchangeProductName.Text = ""
                                    txtExchangeTrackableItem.Tag = Nothing
                                    txtExchangeProductName.Tag = Nothing
                                End If
                            Else
                                MsgBox(TranslateText("NotValidItem_Msg"), MsgBoxStyle.Information, "calritro connect")
                                txtExchangeProductCode.Text = ""
                                txtExchangeProductName.Text = ""
                                txtExchangeTrackableItem.Tag = Nothing
                                txtExchangeProductName.Tag = Nothing
                            End If
                        Else
                            ds = oWS.TrackableItemList(txtExchangeTrackableItem.Text.Trim, cSession.DealerCode)
                            If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                MsgBox(TranslateText("NotValidItem_Msg"), MsgBoxStyle.Information, "calritro connect")
                            Else
                                If MsgBox(TranslateText("frmProductTrackableSearch_ItemFindFail"), MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                                    ' Passes the text box as sender, so btnScanItem_Click opens
                                    ' the handset search prefilled with the typed number.
                                    btnScanItem_Click(sender, e)
                                Else
                                    txtExchangeProductCode.Text = ""
                                    txtExchangeProductName.Text = ""
                                    txtExchangeTrackableItem.Tag = Nothing
                                    txtExchangeProductName.Tag = Nothing
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Pressing Enter on an empty box clears the current product and trackable
                    ' selection.
                    txtExchangeProductCode.Text = ""
                    txtExchangeProductName.Text = ""
                    txtExchangeTrackableItem.Tag = Nothing
                    txtExchangeProductName.Tag = Nothing
                End If

            ElseIf miProductTypeID = 5 Then
                ' A Sim number is accepted only once a product is selected in the combo. That
                ' product ID filters the dispatched-item search. And evaluates both conditions.
                If txtExchangeTrackableItem.Text.Trim <> "" And cboExchangeProductName.SelectedValue > 0 Then
                    ds = oWS.DispatchedItemDetails(CInt(cboExchangeProductName.SelectedValue), miDealerID, 4, txtExchangeTrackableItem.Text.Trim, 0, 0, False, cSession.DealerCode)
                    If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                        Dim iFoundProductID As Integer
                        iFoundProductID = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                        ProductIDs(ds.Tables(0).Rows(0)) = New Integer() {iFoundProductID}
                    Else
                        ds = oWS.DispatchedItemDetails(CInt(cboExchangeProductName.SelectedValue), miDealerID, 4, txtExchangeTrackableItem.Text.Trim, 0, 0, True, cSession.DealerCode)
                        If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                            Dim ConnectionStatusID As Integer
                            ConnectionStatusID = CInt(ds.Tables(0).Rows(0).Item("ConnectionStatusID"))
                            If ConnectionStatusID = 4 Or ConnectionStatusID = 5 Or ConnectionStatusID = 6 Then
                                Dim iFoundProductID As Integer
                                iFoundProductID = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                                ProductIDs(ds.Tables(0).Rows(0)) = New Integer() {iFoundProductID}
                            Else
                                MsgBox("Entered item is already connected.", MsgBoxStyle.Information, "calritro connect")
                                ' Sim failures clear only the trackable tag and keep the chosen
                                ' product, unlike the handset path, which clears everything.
                                txtExchangeTrackableItem.Tag = Nothing
                            End If
                        Else
                            ds = oWS.TrackableItemList(txtExchangeTrackableItem.Text.Trim, cSession.DealerCode)
                            If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                MsgBox(TranslateText("NotValidItem_Msg"), MsgBoxStyle.Information, "calritro connect")
                            Else
                                If MsgBox(TranslateText("frmProductTrackableSearch_ItemFindFail"), MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                                    ' With the text box as sender, a Sim opens the manual-add form
                                    ' with the typed number.
                                    btnScanItem_Click(sender, e)
                                Else
                                    txtExchangeTrackableItem.Tag = Nothing
                                End If
                            End If
                        End If

                    End If
                Else
                    txtExchangeTrackableItem.Tag = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the disconnected date equal to the connected date, so an exchange's returned component
    ''' ends on the replacement's start date.
    ''' </summary>
    Private Sub dtpConnectedDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectedDate.TextChanged
        Try
            dtpDisconnectedDate.Value = dtpConnectedDate.Value
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Validate function"
    ''' <summary>
    ''' Returns True for status 13 or when the definition sets no supplier for the product type.
    ''' Otherwise it compares the item's supplier with the definition's. It returns False for a
    ''' Nothing row when a supplier is defined, and for any exception, such as no definition
    ''' component for this type.
    ''' </summary>
    Private Function IsProductSupplierValid(ByVal drTrackableItem As DataRow, ByVal iProductTypeID As Integer) As Boolean
        Try
            If Not drTrackableItem Is Nothing AndAlso drTrackableItem.Item("ItemStatusID") = 13 Then Return True
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & miConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0).Item("SupplierID")) Then Return True


            If Not drTrackableItem Is Nothing Then
                ' Case of 13=Stock, 15  = Serial Stock.
                If drTrackableItem.Item("TrackableItemID") < 0 Then
                    ' Negative TrackableItemIDs come from locally held rows, which carry
                    ' SupplierID. Service rows carry SuppliedBy instead, so each kind is compared
                    ' on its own column.
                    If drTrackableItem.Item("SupplierID") = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & miConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0).Item("SupplierID") Then
                        Return True
                    End If
                Else
                    If drTrackableItem.Item("SuppliedBy") = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & miConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0).Item("SupplierID") Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' True only when the service returns at least one matrix row. With no rows the function
    ''' reaches End Function and returns the default False. A missing table or a service error also
    ''' yields False.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Dim ds As DataSet
        Dim dt As DataTable

        Try
            ds = oWS.HansetTariffInMetrix(NetworkID, ServiceProviderID, HandsetID, TariffID, cSession.DealerCode)
            dt = ds.Tables("tblHandsetTariffInMatrixList")
            If dt.Rows.Count > 0 Then Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as the matrix check: rows in tblProductCommission mean True; no rows or an
    ''' error give the default False. The handset path passes supplier 0 rather than the service
    ''' provider.
    ''' </summary>
    Private Function IsHasProductSupplier(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Boolean
        Dim ds As DataSet
        Dim dt As DataTable
        Try
            ds = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
            dt = ds.Tables("tblProductCommission")
            If dt.Rows.Count > 0 Then Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks up the product in the cached table, writes its code and name to the exchange text
    ''' boxes, and returns a filled Product. If the product is missing, or a column is DBNull, the
    ''' function ends without Return and yields a zeroed Product, so callers see pProductID 0. The
    ''' text boxes may already have been updated by then.
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal TrackableItemID As Integer = 0) As Product
        Dim drProduct() As DataRow
        Dim pProduct As Product

        Try
            drProduct = dtProduct.Select("ProductID=" & iProductID)
            pProduct = New Product
            If drProduct.Length > 0 Then
                txtExchangeProductCode.Text = CStr(drProduct(0).Item("ProductCode"))
                txtExchangeProductName.Text = CStr(drProduct(0).Item("Name"))
                pProduct.pProductID = iProductID
                pProduct.pProductCode = CStr(drProduct(0).Item("ProductCode"))
                pProduct.pName = CStr(drProduct(0).Item("Name"))
                pProduct.pQty = 1
                pProduct.pProductTypeID = CInt(drProduct(0).Item("ProductTypeID"))
                pProduct.pProductClassID = CInt(drProduct(0).Item("ProductClassID"))
                pProduct.pEBusinessProcessID = CInt(drProduct(0).Item("EBusinessProcessID"))
                pProduct.PaymentTermID = CInt(drProduct(0).Item("PaymentTermID"))
                pProduct.pCommissionProviderID = iCommissionProviderID
                ' Records the component being replaced. btnReturn_Click writes the same ID to the
                ' new row's ReturnComponentID.
                pProduct.pReturnComponentID = miConnectionComponentID
                pProduct.pTrackableItemID = TrackableItemID


                Return pProduct
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Connections with status 4, 5 or 6 pass at once. Otherwise the definition component for this
    ''' type decides: if its multiplicity marks it mandatory and only one such component is still
    ''' present, the user must choose between full disconnection and cancelling. For example, two
    ''' Sims present lets one be returned; a single Sim triggers the prompt.
    ''' </summary>
    Private Function ValidateReturn() As Boolean
        Dim drConnectionComponent() As DataRow
        Dim iConnectionStatus As Integer
        Dim drReturnItem() As DataRow
        Dim iMultiplicity As Integer
        Dim msg As String
        Try
            iConnectionStatus = CInt(dtConnection.Rows(0).Item("ConnectionStatusID"))
            If iConnectionStatus = 4 Or iConnectionStatus = 5 Or iConnectionStatus = 6 Then Return True

            ' No definition component for this type means nothing is mandatory, and the return is
            ' allowed.
            drConnectionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID =" & miConnectionDefinitionID & " and ProductTypeID =" & miProductTypeID)
            If Not drConnectionComponent Is Nothing AndAlso drConnectionComponent.Length > 0 Then
                ' Case of component is mandatory 

                If drConnectionComponent(0).Item("MultiplicityID") = 4 Or drConnectionComponent(0).Item("MultiplicityID") = 5 Then
                    ' The count includes the component being returned. More than one means another
                    ' of the same type remains afterwards.
                    drReturnItem = dtConnectionComponent.Select("ProductTypeID =" & miProductTypeID & " and isnull(bReturned,0) =0")
                    If Not drReturnItem Is Nothing AndAlso drReturnItem.Length > 1 Then
                        ' Case of more than one.
                        Return True

                    Else
                        ' Case of mandatory with 1 only.
                        msg = TranslateText("Item", "") & " '" & txtReturnProductName.Text & "' " & TranslateText("is mandatory for it's connection, and cannot be returned while the connection is still active.", "") & vbCrLf & TranslateText("Do you wish to disconnect (claw back) the connection ?", "") & vbCrLf & vbCrLf & TranslateText("Press Yes to disconnect the connection and all it's components.", "") & vbCrLf & TranslateText("Press No to undo return this item.", "")

                        ' A Yes/No box can return only Yes or No, so one of the two branches below
                        ' always returns.
                        iMultiplicity = CInt(MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect"))
                        If iMultiplicity = MsgBoxResult.Yes Then
                            miConnectionStatusID = cEnums.ConnectionStatus.Disconnected
                            ' Ticking Return All here makes btnReturn_Click take its return-all
                            ' path right after this returns True.
                            chkReturnAll.Checked = True
                            Return True

                        ElseIf iMultiplicity = MsgBoxResult.No Then
                            Return False

                        End If
                    End If
                Else
                    Return True
                End If

            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Enum"

    ''' <summary>
    ''' Values match the Integer passed to the constructor and cast there.
    ''' </summary>
    Private Enum ReturnOption As Short
        ItemReturn = 1
        ItemExchange = 2
        ConnectionDisconnection = 3
    End Enum



#End Region

End Class
