' Handles the OK button of a dialog that lets the user pick either a prepared deal or a
' handset-and-tariff pair from a matrix, and hands that choice to a sale or connection form. On
' the deal tab, the deal ID comes from the selected panel's Tag, and IsValidDeal supplies the deal
' and its items. Those items are then pushed into an existing call-centre connection wizard, into
' a new wizard, or straight into a sale form when the deal has no connection definition. Otherwise
' the handset and tariff IDs held on the form are checked against the product cache and a
' connection definition is resolved. The tariff and then the handset are added to a call-centre
' wizard. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports Calritro.View.Sale
Imports Calritro.View

Partial Public Class frmDealsandMatrix
    Inherits frmBase

    ''' <summary>
    ''' Any exception in either path is shown as a critical message box, and the final Close is
    ''' skipped, so the dialog stays open unless an earlier Close in the path has already run.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' VB's And evaluates both sides, which is harmless here because neither side has side
            ' effects. The deal path runs only when the first tab is active and a deal panel has
            ' been chosen. Every other case, including the first tab with no panel selected, falls
            ' to the matrix path.
            If tcDealsandMatrix.SelectedIndex = 0 And mCustomPanel IsNot Nothing Then
                Dim oPanel As CustomDealPanel = mCustomPanel
                ' The selected panel carries its deal ID in Tag. A Tag that cannot convert to
                ' Integer throws and is reported by the Catch block.
                Dim iDealID As Integer = CType(oPanel.Tag, Integer)
                Dim DS As DataSet
                ' DS is declared without a value, yet the code below reads tblDeal and tblDealItem
                ' from it, so this branch relies on IsValidDeal filling it whenever it returns
                ' True.
                If IsValidDeal(iDealID, DS) Then
                    '-- Add connection with deal selected
                    If TypeOf Me.SalestarOwner Is frmCallCentreConnectionWizard Then
                        ' IIf evaluates both arguments and maps a DBNull ConnectionDefinitionID to
                        ' 0. A deal without a definition therefore loads no connection items into
                        ' the owning wizard, but it still sets NonConnectanleItems and returns OK.
                        If IIf(IsDBNull(DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")), 0, DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) > 0 Then
                            CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ConnectionDefinitionID = DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")
                            ' The service provider comes from the first dtConnectionDefinition row
                            ' whose ConnectionDefinitionID matches the deal's. If no row matches,
                            ' indexing (0) throws and the Catch block reports it.
                            Dim iServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0)("ServiceProviderID")
                            CType(Me.SalestarOwner, frmCallCentreConnectionWizard).DealID = DS.Tables("tblDeal").Rows(0).Item("DealID")
                            ' Connection items are fed in three passes: product types 2 and 3
                            ' first, then type 1, then every other type. The filter string built
                            ' here reads "bConnectionItem =1 and (ProductTypeID=2 or
                            ' ProductTypeID=3)".
                            For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                                Dim iProductID As Integer = drItem.Item("ProductID")
                                ' -1 stands for "no cash back" when the deal item's CashBack is
                                ' DBNull. For example, a null value passes -1, while 15.00 passes
                                ' 15.00.
                                Dim dCashBack As Decimal = -1
                                If Not IsDBNull(drItem.Item("CashBack")) Then
                                    dCashBack = drItem.Item("CashBack")
                                End If
                                ' IsLoadingConnection is raised only while editing, and is lowered
                                ' after every type 2 or 3 item whatever its earlier value. The
                                ' later passes therefore always run with it False.
                                If mbIsEditing Then
                                    CType(Me.SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = True
                                End If
                                ' ProductIDs is a parameterized property that receives a
                                ' one-element array holding the product. Both type 2 and type 3
                                ' rows are passed with a type argument of 2, and the deal's price
                                ' and DealItemID travel with it.
                                CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, 2, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}

                                CType(Me.SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = False
                            Next
                            For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                                Dim iProductID As Integer = drItem.Item("ProductID")
                                Dim dCashBack As Decimal = -1
                                If Not IsDBNull(drItem.Item("CashBack")) Then
                                    dCashBack = drItem.Item("CashBack")
                                End If
                                ' Type 1 items pass a fixed type argument of 1.
                                CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, 1, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}
                            Next

                            For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                Dim iProductID As Integer = drItem.Item("ProductID")
                                Dim ProductTypeID As Integer = drItem.Item("ProductTypeID")
                                Dim dCashBack As Decimal = -1
                                If Not IsDBNull(drItem.Item("CashBack")) Then
                                    dCashBack = drItem.Item("CashBack")
                                End If
                                ' The remaining types pass the row's own ProductTypeID rather than
                                ' a fixed value, and each one is also sent to
                                ' DisplayConnectionComponentData.
                                CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, ProductTypeID, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}
                                CType(Me.SalestarOwner, frmCallCentreConnectionWizard).DisplayConnectionComponentData(iProductID, drItem.Item("Price"), drItem.Item("DealItemID"), dCashBack)
                            Next
                        End If
                        ' isnull() inside the DataTable filter turns a null bConnectionItem into
                        ' 0. Items with a null or 0 flag are therefore both handed over as
                        ' non-connection items, and the array holds rows of DS's own tblDealItem
                        ' table.
                        CType(Me.SalestarOwner, frmCallCentreConnectionWizard).NonConnectanleItems = DS.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                        ' The result is OK, and the Close after this block ends the dialog.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    ElseIf TypeOf Me.SalestarOwner Is frmB2BConnectionWizard Then
                    Else
                        '-- Check if any other Form is open
                        Dim bSaleBaseFormOpen As Boolean = False
                        '-- If there is no Main/Owner form then create one
                        If Not TypeOf Me.SalestarOwner Is frmSaleBase Then
                            '-- Retrieve Form Based on the initial User Choice
                            Dim oFrmMain As frmSaleBase
                            ' The sale form type follows the sale channel picked when this dialog
                            ' was opened: call centre or in-store to external monthly record.
                            Select Case miSaleChannel
                                Case SaleOrderChannel.CallCentre
                                    oFrmMain = New frmSaleCallCentre
                                Case SaleOrderChannel.InStoreToExternalMonthlyRecord
                                    oFrmMain = New frmSaleExternalCallCentre
                            End Select

                            ' Show followed at once by Hide runs the new form's Load handling
                            ' while keeping it hidden. It is only shown by the later
                            ' SalestarOwner.Show() once products have been added.
                            oFrmMain.StartPosition = FormStartPosition.CenterScreen
                            ' In tabbed mode the new sale form treats this dialog as its owner. In
                            ' non-tabbed mode this dialog's owner is replaced by the new sale form
                            ' instead.
                            If cSession.isTabbedMain = True Then
                                oFrmMain.SalestarOwner = Me
                                oFrmMain.IsFromSaleBase = True
                            End If
                            oFrmMain.Show()
                            oFrmMain.Hide()
                            ' NewSale receives the same DataTable objects this dialog holds, so
                            ' the sale form and any wizard opened below work on shared sale,
                            ' connection, proof and credit-check tables.
                            oFrmMain.NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)
                            If cSession.isTabbedMain = False Then
                                Me.SalestarOwner = oFrmMain
                            End If
                            ' bSaleBaseFormOpen is passed to the wizard constructors below, and
                            ' iCustomerID is copied from the new sale form so the customer lookup
                            ' further down can use it.
                            bSaleBaseFormOpen = True
                            iCustomerID = oFrmMain.iCustomerID
                        End If

                        ' A deal with no connection definition is treated as a plain product list
                        ' and added straight to the sale form, with no wizard involved.
                        If IIf(IsDBNull(DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")), 0, DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) = 0 Then
                            For Each drItem As DataRow In DS.Tables("tblDealItem").Rows
                                Dim foundRows() As DataRow
                                ' Each item works on a copy of dtProduct, so overwriting
                                ' SellingPrice below changes only the copy and leaves the cached
                                ' product row untouched. After UpdateProductCache reports success,
                                ' a fresh copy is taken and the lookup is repeated.
                                Dim dtProductLocal As DataTable = dtProduct.Copy
                                foundRows = dtProductLocal.Select("ProductID =" & drItem("ProductID"))
                                If foundRows.Length <= 0 Then
                                    If mCommon.UpdateProductCache(drItem("ProductID")) Then
                                        dtProductLocal = dtProduct.Copy
                                        foundRows = dtProductLocal.Select("ProductID =" & drItem("ProductID"))
                                    End If
                                End If
                                ' The deal price replaces the list price on the copied row. For
                                ' example, a cached SellingPrice of 199 with a deal item Price of
                                ' 149 hands a row priced at 149 to the sale form, while dtProduct
                                ' keeps 199.
                                foundRows(0)("SellingPrice") = drItem("Price")
                                ' SelectedProducts is a parameterized property keyed by quantity,
                                ' deal ID and deal item ID, and it receives the matching product
                                ' rows.
                                CType(Me.SalestarOwner, frmSaleBase).SelectedProducts(drItem("Quantity"), drItem("DealID"), drItem("DealItemID")) = foundRows
                            Next
                            ' The hidden sale form is now shown and refreshed for the added
                            ' products. Exit Sub skips the shared Close at the end because
                            ' Me.Close has already run.
                            SalestarOwner.StartPosition = FormStartPosition.CenterScreen
                            SalestarOwner.Show()
                            CType(Me.SalestarOwner, frmSaleBase).setScreenForProducts()
                            Me.Close()
                            Exit Sub
                        Else
                            ' For a deal with a connection definition, a new wizard is chosen by
                            ' channel. Channels not listed here add nothing, and the dialog just
                            ' closes.
                            Select Case miSaleChannel
                                Case SaleOrderChannel.CallCentre, SaleOrderChannel.InStoreToExternalMonthlyRecord, SaleOrderChannel.InStoreToExternal
                                    ' The constructor receives this dialog's shared DataTables and
                                    ' bSaleBaseFormOpen, so the new wizard writes into the same
                                    ' tables as the sale form.
                                    Dim oFrmWizard As New frmCallCentreConnectionWizard(ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bSaleBaseFormOpen, False, miSalePersonID, 0, False)
                                    ' A known customer is loaded from the web service after its
                                    ' authentication header is set from the session user name and
                                    ' password. The first row of the first returned table is used.
                                    If iCustomerID > 0 Then
                                        Dim oSal As New cSalestarAuthentication
                                        oSal.UserName = cSession.UserName
                                        oSal.Password = cSession.Password
                                        Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oSal
                                        oFrmWizard.SaleCustomer(True) = Calritro.View.Common.Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                    End If
                                    Dim iServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0)("ServiceProviderID")
                                    oFrmWizard.DealID = DS.Tables("tblDeal").Rows(0).Item("DealID")
                                    ' These three passes mirror the ones used for an existing
                                    ' call-centre wizard owner, but target the new wizard and do
                                    ' not toggle IsLoadingConnection.
                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                                        Dim iProductID As Integer = drItem.Item("ProductID")
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        oFrmWizard.ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, 2, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}
                                    Next
                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                                        Dim iProductID As Integer = drItem.Item("ProductID")
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        oFrmWizard.ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, 1, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}
                                    Next
                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                        Dim iProductID As Integer = drItem.Item("ProductID")
                                        Dim ProductTypeID As Integer = drItem.Item("ProductTypeID")
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        oFrmWizard.ProductIDs(-1, drItem.Item("Price"), dCashBack, iServiceProviderID, ProductTypeID, -1, drItem.Item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {iProductID}
                                        oFrmWizard.DisplayConnectionComponentData(iProductID, drItem.Item("Price"), drItem.Item("DealItemID"), dCashBack)
                                    Next

                                    oFrmWizard.NonConnectanleItems = DS.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                                    ' DialogResult is set before the wizard appears. Show does not
                                    ' block, so this dialog reaches its Close while the wizard
                                    ' stays open.
                                    Me.DialogResult = Windows.Forms.DialogResult.OK

                                    oFrmWizard.SalestarOwner = Me.SalestarOwner
                                    oFrmWizard.StartPosition = FormStartPosition.CenterScreen
                                    oFrmWizard.Show()
                                    'open connection wizard
                                Case SaleOrderChannel.B2BMonthlyRecord
                                    ' The B2B wizard also receives the tax-exclusion and
                                    ' PO-received flags held on this form.
                                    Dim oFrmWizard As New frmB2BConnectionWizard(mbExcludeTax, ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtSaleOrderDetailsTemp, Nothing, bSaleBaseFormOpen, 0, 0, False, Nothing, 0, 0, Nothing, Nothing, miSalePersonID, mbPORecieved, 0, 0)
                                    oFrmWizard.SalestarOwner = Me.SalestarOwner
                                    If iCustomerID > 0 Then
                                        Dim oSal As New cSalestarAuthentication
                                        oSal.UserName = cSession.UserName
                                        oSal.Password = cSession.Password
                                        Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oSal
                                        oFrmWizard.SaleCustomer = Calritro.View.Common.Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                    End If
                                    Dim iServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0)("ServiceProviderID")
                                    ' The network ID comes from the same connection definition
                                    ' row. Its name is fetched from the web service and passed to
                                    ' the wizard with every item as strOtherNumber.
                                    Dim iNeworkID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & DS.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0)("NetWorkID")
                                    Dim strOtherNumber As String = Calritro.View.Common.Common.oWS.NetworkSelect(iNeworkID, cSession.DealerCode).Tables(0).Rows(0)("Name")
                                    oFrmWizard.DealID = DS.Tables("tblDeal").Rows(0).Item("DealID")
                                    Dim bTariff As Boolean = False
                                    ' Type 2 and 3 items must be present in dtProduct. If one is
                                    ' missing and UpdateProductCache fails, the handler exits,
                                    ' leaving the wizard unshown and this dialog open.
                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                                        Dim iProductID As Integer = drItem.Item("ProductID")
                                        Dim foundRows() As DataRow
                                        foundRows = dtProduct.Select("ProductID =" & drItem("ProductID"))
                                        If foundRows.Length <= 0 Then
                                            If Not mCommon.UpdateProductCache(drItem("ProductID")) Then
                                                Exit Sub
                                            End If
                                        End If
                                        Dim dr As DataRow = dtProduct.Select("ProductID =" & iProductID)(0)
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        ' The wizard's default parameterized property takes the
                                        ' product ID. Unlike the call-centre path, it passes the
                                        ' cached product's own ProductTypeID, and a DBNull
                                        ' IsSharerTariff becomes False.
                                        oFrmWizard(iNeworkID, strOtherNumber, -1, drItem.Item("Price"), dCashBack, iServiceProviderID, dr("ProductTypeID"), -1, drItem.Item("DealID"), drItem.Item("DealItemID"), IIf(IsDBNull(dr("IsSharerTariff")), False, dr("IsSharerTariff")), -1, -1) = iProductID
                                        bTariff = True

                                    Next
                                    ' bTariff is True only if at least one type 2 or 3 connection
                                    ' item exists. Without one, a message is shown and control
                                    ' jumps to NewOrder, so the wizard is dropped and the dialog
                                    ' closes without an OK result.
                                    If bTariff <> True Then
                                        mCommon.MsgBox("Tariff is not included to this Deal. Cannot proceed.", MsgBoxStyle.Information, "salestar connect")
                                        oFrmWizard = Nothing
                                        GoTo NewOrder
                                    End If
                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                                        Dim iProductID As Integer = drItem.Item("ProductID")

                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        ' Type 1 items are always passed as non-sharer with a type
                                        ' argument of 1.
                                        oFrmWizard(iNeworkID, strOtherNumber, -1, drItem.Item("Price"), dCashBack, iServiceProviderID, 1, -1, drItem.Item("DealID"), drItem.Item("DealItemID"), False, -1, -1) = iProductID
                                    Next

                                    For Each drItem As DataRow In DS.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                        Dim iProductID As Integer = drItem.Item("ProductID")
                                        Dim ProductTypeID As Integer = drItem.Item("ProductTypeID")
                                        Dim dCashBack As Decimal = -1
                                        If Not IsDBNull(drItem.Item("CashBack")) Then
                                            dCashBack = drItem.Item("CashBack")
                                        End If
                                        ' Type 5 items are added with a main component ID of 0.
                                        ' Every other remaining type is attached to the first
                                        ' entry of ConnectionList, which is read only after the
                                        ' tariff pass and the bTariff check.
                                        If ProductTypeID = 5 Then
                                            oFrmWizard.getOtherConnectionComponents(iProductID, 0, -1, drItem.Item("Price"), dCashBack, -1, drItem.Item("DealItemID"), drItem.Item("DealID"), -1, True, 0, -1, True)
                                        Else
                                            Dim iMainComponentsID As Integer = oFrmWizard.ConnectionList(0)
                                            oFrmWizard.getOtherConnectionComponents(iProductID, iMainComponentsID, -1, drItem.Item("Price"), dCashBack, -1, drItem.Item("DealItemID"), drItem.Item("DealID"), -1, True, 0, -1, True)
                                        End If
                                    Next
                                    oFrmWizard.NonConnectanleItems = DS.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & 0)
                                    Me.DialogResult = Windows.Forms.DialogResult.OK
                                    oFrmWizard.StartPosition = FormStartPosition.CenterScreen
                                    oFrmWizard.Show()
' This label is the target of the GoTo for a deal without a tariff. It leads straight to the
' dialog's Close.
NewOrder:


                            End Select
                        End If

                    End If
                    ' This closes the dialog for every deal outcome that did not exit early,
                    ' including the B2B-owner case where nothing was loaded.
                    Me.Close()
                End If
            Else
                ' Handset and tariff IDs above 0 are made sure to be in the product cache. A
                ' failed update ends the handler with the dialog still open.
                If iHandsetID > 0 Then
                    If Not mCommon.UpdateProductCache(iHandsetID) Then
                        Exit Sub
                    End If
                End If


                If iTariffID > 0 Then
                    If Not mCommon.UpdateProductCache(iTariffID) Then
                        Exit Sub
                    End If
                End If
                ' dtProduct is rebound to the session cache table so that the lookups below see
                ' any products UpdateProductCache has just fetched.
                dtProduct = cSession.dsCache.Tables("tblProduct")

                Dim drHandsetFound As DataRow = dtProduct.Select("ProductID=" & iHandsetID)(0)
                Dim strHandSetName As String = drHandsetFound("ProductCode") & " - " & drHandsetFound("Name")
                ' A result of 0 ends the handler without any message, and the dialog stays open.
                Dim iConnectionDefinitionID As Integer = GetConnectionDefinitionID(iNetworkID, iServiceProviderID)
                If iConnectionDefinitionID = 0 Then
                    Exit Sub
                End If
                iSelectedProductIDs = New Integer() {iTariffID}
                If iSelectedProductIDs.Length > 0 Then

                    '-- Check if any Form is still active
                    Dim bSaleBaseFormOpen As Boolean = False
                    ' When the owner is already a call-centre wizard, the tariff is added before
                    ' the handset. IsLoadingConnection is raised, while editing, around the tariff
                    ' only.
                    If TypeOf Me.SalestarOwner Is frmCallCentreConnectionWizard Then
                        CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ConnectionDefinitionID = iConnectionDefinitionID
                        If mbIsEditing Then
                            CType(Me.SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = True
                        End If
                        ' Matrix items carry the commission, price and cash back held on this
                        ' form. The type argument and deal item ID are both 0.
                        CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iTariffID}
                        CType(Me.SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = False
                        CType(Me.SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(dHandsetCommission, dHandsetPrice, dHandsetCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iHandsetID}
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        '-- the following condition determines if the new order has already been opened in case the new order form was closed on 'Finda' Search result screen
                        If Not TypeOf Me.SalestarOwner Is frmB2BConnectionWizard Then

                            ' This mirrors the sale-form creation in the deal path, but the owner
                            ' is always replaced and no tabbed-mode handling is applied.
                            If Not TypeOf Me.SalestarOwner Is frmSaleBase Then
                                '-- Retrieve Form Based on the initial User Choice
                                Dim oFrmMain As frmSaleBase
                                Select Case miSaleChannel
                                    Case mCommon.SaleOrderChannel.CallCentre
                                        oFrmMain = New frmSaleCallCentre
                                    Case mCommon.SaleOrderChannel.InStoreToExternalMonthlyRecord
                                        oFrmMain = New frmSaleExternalCallCentre
                                End Select
                                oFrmMain.StartPosition = FormStartPosition.CenterScreen
                                oFrmMain.Show()
                                oFrmMain.Hide()

                                oFrmMain.NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)
                                Me.SalestarOwner = oFrmMain
                                bSaleBaseFormOpen = True

                            End If
                            ' Only the call-centre-style channels open a wizard from the matrix.
                            ' Other channels add nothing before the dialog closes.
                            Select Case miSaleChannel
                                Case mCommon.SaleOrderChannel.CallCentre, mCommon.SaleOrderChannel.InStoreToExternalMonthlyRecord, mCommon.SaleOrderChannel.InStoreToExternal
                                    Dim oFrmWizard As New frmCallCentreConnectionWizard(ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bSaleBaseFormOpen, False, miSalePersonID, 0, False)
                                    ' The new wizard gets the resolved definition, then the
                                    ' tariff, then the handset, in the same order used for an
                                    ' existing wizard owner.
                                    oFrmWizard.ConnectionDefinitionID = iConnectionDefinitionID
                                    oFrmWizard.ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iTariffID}
                                    oFrmWizard.ProductIDs(dHandsetCommission, dHandsetPrice, dHandsetCashBack, iServiceProviderID, 0, -1, 0, -1, -1, -1, -1, -1) = New Integer() {iHandsetID}

                                    Me.DialogResult = Windows.Forms.DialogResult.OK
                                    oFrmWizard.SalestarOwner = Me.SalestarOwner
                                    oFrmWizard.StartPosition = FormStartPosition.CenterScreen
                                    If iCustomerID > 0 Then
                                        Dim oSal As New cSalestarAuthentication
                                        oSal.UserName = cSession.UserName
                                        oSal.Password = cSession.Password
                                        Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oSal
                                        oFrmWizard.SaleCustomer(True) = Calritro.View.Common.Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                    End If
                                    ' Here the wizard is modal, unlike in the deal path. This
                                    ' dialog waits until the wizard closes, then disposes it and
                                    ' reaches its own Close with DialogResult already OK.
                                    oFrmWizard.ShowDialog()
                                    oFrmWizard.Dispose()
                            End Select
                        End If
                    End If
                End If
            End If
            ' This is the shared exit for the matrix path and for the deal path when IsValidDeal
            ' returns False.
            Me.Close()
        Catch ex As Exception
            ' The exception text is shown as a critical message box, with no further handling.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
