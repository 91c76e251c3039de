' Handles a double-click on a deal panel and loads that deal into whichever form owns this one.
' The deal ID comes from the panel's Tag, and IsValidDeal supplies the deal's tblDeal and
' tblDealItem tables. If the owner is a call-centre connection wizard, the deal's items are pushed
' into it directly. Otherwise a sale form is made if needed, and the deal goes one of two ways:
' with no connection definition its items are added as plain products to that sale form; with one,
' a new call-centre or B2B connection wizard is opened and fed the items. Throughout, connection
' items are fed in a fixed order (product types 2 or 3, then 1, then the rest), non-connection
' items go across as NonConnectanleItems, and the form-level sale tables, SalestarOwner and
' miSaleChannel are shared with the forms opened.
Option Compare Text

Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common

Partial Public Class frmDealsandMatrix
     Inherits frmBase
#Region "Form Level Vaiables"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Expects sender to be a CustomDealPanel whose Tag holds the deal ID. Any other sender makes
    ''' the cast fail, and the Catch below shows the error in a message box.
    ''' </summary>
    Private Sub DoubleClickButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' dsProducts is handed to IsValidDeal, and everything below reads its tblDeal and
            ' tblDealItem tables, always taking the deal from the first row of tblDeal.
            Dim dsProducts As DataSet
            Dim miDealID As Integer
            Dim cashTerminalForm As frmSaleBase
            Dim dealPanel As CustomDealPanel
            dealPanel = sender
            miDealID = dealPanel.Tag
            ' When the deal is not valid nothing happens and this form stays open.
            If IsValidDeal(miDealID, dsProducts) Then

                If TypeOf SalestarOwner Is frmCallCentreConnectionWizard Then

                    ' A DBNull ConnectionDefinitionID is treated as 0, so the owning wizard only
                    ' receives connection items when the deal has a positive definition ID.
                    If IIf(IsDBNull(dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) = True, 0, dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) > 0 Then
                        CType(SalestarOwner, frmCallCentreConnectionWizard).ConnectionDefinitionID = dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")
                        ' The service provider comes from the matching dtConnectionDefinition row.
                        ' Taking element (0) raises an error if no row matches, which the Catch
                        ' reports.
                        Dim miServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0).Item("ServiceProviderID")
                        CType(SalestarOwner, frmCallCentreConnectionWizard).DealID = dsProducts.Tables("tblDeal").Rows(0).Item("DealID")
                        Dim doneconnection As DataRow
                        ' Concatenating True gives a filter such as "bConnectionItem =True and
                        ' (ProductTypeID=2 or ProductTypeID=3)". Both of these types are passed on
                        ' as type 2.
                        For Each doneconnection In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and (ProductTypeID=2 or ProductTypeID=3)")
                            Dim miProductID As Integer = doneconnection("ProductID")
                            ' When the row's CashBack is DBNull, -1 is what gets passed on as the
                            ' cashback.
                            Dim mdcashback As Decimal = -1
                            If Not IsDBNull(doneconnection("CashBack")) = True Then
                                mdcashback = doneconnection("CashBack")
                            End If
                            ' IsLoadingConnection is raised only while editing, but it is reset to
                            ' False after every item whether or not it was raised.
                            If mbIsEditing Then
                                CType(SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = True
                            End If
                            ' ProductIDs is an indexed property. Assigning it hands over price,
                            ' cashback, service provider, type 2 and the deal item ID, with the
                            ' remaining arguments set to -1, plus a one-element array holding the
                            ' product ID.
                            CType(SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, doneconnection("Price"), mdcashback, miServiceProviderID, 2, -1, doneconnection("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}
                            CType(SalestarOwner, frmCallCentreConnectionWizard).IsLoadingConnection = False
                        Next
                        ' Type 1 items are fed after the type 2 and 3 items, without the
                        ' IsLoadingConnection toggling.
                        For Each netconnection As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID=1")
                            Dim miProductID As Integer = netconnection("ProductID")
                            Dim mdcashback As Decimal = -1
                            If Not IsDBNull(netconnection("CashBack")) = True Then
                                mdcashback = netconnection("CashBack")
                            End If
                            CType(SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, netconnection("Price"), mdcashback, miServiceProviderID, 1, -1, netconnection("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}
                        Next
                        ' All other connection items keep their own ProductTypeID. Each is also
                        ' shown through DisplayConnectionComponentData.
                        For Each item As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                            Dim miProductID As Integer = item("ProductID")
                            Dim miProductTypetID As Integer = item("ProductTypeID")
                            Dim mdcashback As Decimal = -1
                            If Not IsDBNull(item("CashBack")) = True Then
                                mdcashback = item("CashBack")
                            End If
                            CType(SalestarOwner, frmCallCentreConnectionWizard).ProductIDs(-1, item("Price"), mdcashback, miServiceProviderID, miProductTypetID, -1, item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}

                            CType(SalestarOwner, frmCallCentreConnectionWizard).DisplayConnectionComponentData(miProductID, item("Price"), item("DealItemID"), mdcashback)
                        Next
                    End If
                    ' isnull(bConnectionItem,0) counts rows with a null flag as non-connection
                    ' items. This line runs even when the definition ID is 0, so the wizard then
                    ' receives only these items.
                    CType(SalestarOwner, frmCallCentreConnectionWizard).NonConnectanleItems = dsProducts.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & False)
                    ' The OK result is returned when the form closes further down.
                    Me.DialogResult = Windows.Forms.DialogResult.OK

                ElseIf TypeOf SalestarOwner Is frmB2BConnectionWizard Then
                Else
                    ' Records whether a sale form was created here. The value is passed to both
                    ' connection wizard constructors.
                    Dim bIsSaleCreate As Boolean = False
                    ' When the owner is not already a sale form, a sale form is created for the
                    ' channel, which must be call centre or external call centre.
                    If Not TypeOf SalestarOwner Is frmSaleBase Then
                        Select Case miSaleChannel
                            Case mCommon.SaleOrderChannel.CallCentre '2
                                cashTerminalForm = New frmSaleCallCentre
                            Case mCommon.SaleOrderChannel.ExternalCallCentre '7
                                cashTerminalForm = New frmSaleExternalCallCentre
                        End Select
                        cashTerminalForm.StartPosition = FormStartPosition.CenterScreen
                        ' Showing and then hiding the form makes it load before NewSale is called,
                        ' while it stays out of sight until it is shown later.
                        cashTerminalForm.Show()
                        cashTerminalForm.Hide()
                        ' Hands the form-level sale, connection, proof, insurance and credit-check
                        ' tables to the new sale, so the sale form works on the same tables as
                        ' this form.
                        cashTerminalForm.NewSale(miSaleChannel, miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp)
                        ' From here on the new sale form is the owner, so the product path and the
                        ' wizards below act on it.
                        SalestarOwner = cashTerminalForm
                        bIsSaleCreate = True

                    End If
                    ' With no connection definition (DBNull or 0), every deal item is added as a
                    ' plain product to the sale form.
                    If IIf(IsDBNull(dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) = True, 0, dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID")) = 0 Then
                        For Each DR As DataRow In dsProducts.Tables("tblDealItem").Rows
                            ' The product table is copied before each lookup, so writing
                            ' SellingPrice on the found row does not change the cached dtProduct.
                            Dim dtProductDetails As DataTable = dtProduct.Copy
                            Dim DrProduct As DataRow() = dtProductDetails.Select("ProductID =" & DR("ProductID"))
                            ' A product missing from the cache triggers UpdateProductCache, then a
                            ' fresh copy and lookup. If it is still missing, DrProduct(0) raises
                            ' an error, which the Catch reports.
                            If DrProduct.Length <= 0 Then
                                If mCommon.UpdateProductCache(DR("ProductID")) Then
                                    dtProductDetails = dtProduct.Copy
                                    DrProduct = dtProductDetails.Select("ProductID =" & DR("ProductID"))

                                End If
                            End If
                            ' The deal price replaces the catalogue price. For example, a product
                            ' listed at 100 with a deal Price of 80 reaches the sale form at 80.
                            DrProduct(0).Item("SellingPrice") = DR("Price")
                            ' SelectedProducts is indexed by quantity, deal ID and deal item ID,
                            ' and is assigned the matching product rows.
                            CType(SalestarOwner, frmSaleBase).SelectedProducts(DR("Quantity"), DR("DealID"), DR("DealItemID")) = DrProduct
                        Next
                        SalestarOwner.StartPosition = FormStartPosition.CenterScreen
                        SalestarOwner.Show()
                        CType(SalestarOwner, frmSaleBase).setScreenForProducts()
                        ' The form closes here, and Exit Sub skips the second Close further down.
                        Me.Close()
                        Exit Sub

                    Else
                        ' The connection wizard is chosen by channel. Any channel not listed opens
                        ' nothing, and the form simply closes.
                        Select Case miSaleChannel
                            Case mCommon.SaleOrderChannel.CallCentre, mCommon.SaleOrderChannel.EPos, mCommon.SaleOrderChannel.ExternalCallCentre
                                ' The new wizard is created in CreateConnection status on the
                                ' shared tables, and is told whether the sale form was created
                                ' here.
                                Dim frmObj As New frmCallCentreConnectionWizard(mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, CInt(mbConnectionProofMandatory), _
                                                                           dtSaleOrder, _
                                                                           dtSaleOrderDetail, _
                                                                           dtSaleOrderItem, _
                                                                           dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, mdsCustomerReturn, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, bIsSaleCreate, False, miSalePersonID, 0, False)
                                ' A customer is filled in only for a positive iCustomerID. The
                                ' session credentials are set on the web service before the
                                ' search, and the first returned row is used.
                                If iCustomerID > 0 Then
                                    Dim SalestarAuthenticationValue As New ws.cSalestarAuthentication
                                    SalestarAuthenticationValue.UserName = cSession.UserName
                                    SalestarAuthenticationValue.Password = cSession.Password
                                    Common.oWS.cSalestarAuthenticationValue = SalestarAuthenticationValue
                                    Dim dsCustomer As DataSet = Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                                    frmObj.SaleCustomer = dsCustomer.Tables(0).Rows(0)
                                End If
                                ' Loads the items in the same order as the owner-wizard path
                                ' above, but without the IsLoadingConnection toggling.
                                Dim miServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0).Item("ServiceProviderID")

                                frmObj.DealID = dsProducts.Tables("tblDeal").Rows(0).Item("DealID")
                                Dim doneconnection As DataRow
                                For Each doneconnection In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and (ProductTypeID=2 or ProductTypeID=3)")
                                    Dim miProductID As Integer = doneconnection("ProductID")
                                    Dim mdcashback As Decimal = -1
                                    If Not IsDBNull(doneconnection("CashBack")) = True Then
                                        mdcashback = doneconnection("CashBack")
                                    End If
                                    frmObj.ProductIDs(-1, doneconnection("Price"), mdcashback, miServiceProviderID, 2, -1, doneconnection("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}
                                Next
                                For Each netconnection As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID=1")
                                    Dim miProductID As Integer = netconnection("ProductID")
                                    Dim mdcashback As Decimal = -1
                                    If Not IsDBNull(netconnection("CashBack")) = True Then
                                        mdcashback = netconnection("CashBack")
                                    End If
                                    frmObj.ProductIDs(-1, netconnection("Price"), mdcashback, miServiceProviderID, 1, -1, netconnection("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}
                                Next
                                For Each item As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                    Dim miProductID As Integer = item("ProductID")
                                    Dim miProductTypetID As Integer = item("ProductTypeID")
                                    Dim mdcashback As Decimal = -1
                                    If Not IsDBNull(item("CashBack")) = True Then
                                        mdcashback = item("CashBack")
                                    End If
                                    frmObj.ProductIDs(-1, item("Price"), mdcashback, miServiceProviderID, miProductTypetID, -1, item("DealItemID"), -1, -1, -1, -1, -1) = New Integer() {miProductID}
                                    frmObj.DisplayConnectionComponentData(miProductID, item("Price"), item("DealItemID"), mdcashback)
                                Next
                                frmObj.NonConnectanleItems = dsProducts.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & False)

                                ' Set before the wizard is shown. The close that returns this
                                ' result happens further down.
                                Me.DialogResult = Windows.Forms.DialogResult.OK

                                ' The wizard's owner becomes the current SalestarOwner, which may
                                ' be the sale form just created.
                                frmObj.SalestarOwner = SalestarOwner
                                frmObj.StartPosition = FormStartPosition.CenterScreen
                                frmObj.Show()
                            Case mCommon.SaleOrderChannel.B2B
                                ' The B2B wizard also receives the tax-exclusion and PO-received
                                ' flags, and its own argument order.
                                Dim frmB2BObj As New frmB2BConnectionWizard(mbExcludeTax, mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, _
                                                                           dtSaleOrder, _
                                                                           dtSaleOrderDetail, _
                                                                           dtSaleOrderItem, _
                                                                           dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtSaleOrderDetailsTemp, Nothing, bIsSaleCreate, 0, 0, False, Nothing, 0, 0, Nothing, Nothing, miSalePersonID, mbPORecieved, 0, 0)
                                If iCustomerID > 0 Then
                                    Dim SalestarAuthenticationValue As New ws.cSalestarAuthentication
                                    SalestarAuthenticationValue.UserName = cSession.UserName
                                    SalestarAuthenticationValue.Password = cSession.Password
                                    Common.oWS.cSalestarAuthenticationValue = SalestarAuthenticationValue
                                    frmB2BObj.SaleCustomer = Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode).Tables(0).Rows(0)
                                End If
                                Dim miServiceProviderID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0).Item("ServiceProviderID")
                                ' The network ID comes from the same definition row, and its name
                                ' from the first row returned by NetworkSelect.
                                Dim miNetworkID As Integer = dtConnectionDefinition.Select("ConnectionDefinitionID =" & dsProducts.Tables("tblDeal").Rows(0).Item("ConnectionDefinitionID"))(0).Item("NetWorkID")
                                Dim msNetworkName As String = Common.oWS.NetworkSelect(miNetworkID, cSession.DealerCode).Tables(0).Rows(0).Item("Name")
                                frmB2BObj.DealID = dsProducts.Tables("tblDeal").Rows(0).Item("DealID")
                                Dim bTariffFound As Boolean = False
                                ' Each tariff item must be in the product cache. If the cache
                                ' cannot be updated, Exit Sub leaves this form open and no wizard
                                ' is shown.
                                For Each doneconnection As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and (ProductTypeID=2 or ProductTypeID=3)")
                                    Dim miProductID As Integer = doneconnection("ProductID")
                                    Dim drProductRows As DataRow() = dtProduct.Select("ProductID =" & doneconnection("ProductID"))
                                    If drProductRows.Length <= 0 Then
                                        If Not mCommon.UpdateProductCache(doneconnection("ProductID")) Then
                                            Exit Sub
                                        End If
                                    End If
                                    Dim drTariffProduct As DataRow = dtProduct.Select("ProductID =" & miProductID)(0)
                                    Dim mdcashback As Decimal = -1
                                    If Not IsDBNull(doneconnection("CashBack")) = True Then
                                        mdcashback = doneconnection("CashBack")
                                    End If
                                    ' Uses frmB2BObj's default indexed property. The product type
                                    ' comes from the cached product row, not from the deal item,
                                    ' and a DBNull IsSharerTariff becomes False.
                                    frmB2BObj(miNetworkID, msNetworkName, -1, doneconnection("Price"), mdcashback, miServiceProviderID, drTariffProduct("ProductTypeID"), -1, doneconnection("DealID"), doneconnection("DealItemID"), IIf(IsDBNull(drTariffProduct("IsSharerTariff")), False, drTariffProduct("IsSharerTariff")), -1, -1) = miProductID
                                    bTariffFound = True
                                Next
                                ' Without at least one type 2 or 3 connection item the wizard is
                                ' discarded after a message, and this form still closes further
                                ' down.
                                If Not bTariffFound Then
                                    mCommon.MsgBox("Tariff is not included to this Deal. Cannot proceed.", MsgBoxStyle.Information, "salestar connect")
                                    frmB2BObj = Nothing
                                Else
                                    For Each netconnection As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID=1")
                                        Dim miProductID As Integer = netconnection("ProductID")
                                        Dim mdcashback As Decimal = -1
                                        If Not IsDBNull(netconnection("CashBack")) = True Then
                                            mdcashback = netconnection("CashBack")
                                        End If
                                        frmB2BObj(miNetworkID, msNetworkName, -1, netconnection("Price"), mdcashback, miServiceProviderID, 1, -1, netconnection("DealID"), netconnection("DealItemID"), False, -1, -1) = miProductID
                                    Next
                                    For Each item As DataRow In dsProducts.Tables("tblDealItem").Select("bConnectionItem =" & True & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")
                                        Dim miProductID As Integer = item("ProductID")
                                        Dim miProductTypetID As Integer = item("ProductTypeID")
                                        Dim mdcashback As Decimal = -1
                                        If Not IsDBNull(item("CashBack")) = True Then
                                            mdcashback = item("CashBack")
                                        End If
                                        ' Type 5 items are added with connection 0. All other
                                        ' types are attached to ConnectionList(0), which is read
                                        ' only after the tariff rows were added above.
                                        If miProductTypetID = 5 Then
                                            frmB2BObj.getOtherConnectionComponents(miProductID, 0, -1, item("Price"), mdcashback, -1, item("DealItemID"), item("DealID"), -1, True, 0, -1, True)
                                        Else
                                            Dim miConnectionID As Integer = frmB2BObj.ConnectionList(0)
                                            frmB2BObj.getOtherConnectionComponents(miProductID, miConnectionID, -1, item("Price"), mdcashback, -1, item("DealItemID"), item("DealID"), -1, True, 0, -1, True)
                                        End If
                                    Next
                                    ' The same null-as-false filter as the call-centre path
                                    ' decides which items count as non-connection items.
                                    frmB2BObj.NonConnectanleItems = dsProducts.Tables("tblDealItem").Select(" isnull(bConnectionItem,0) =" & False)

                                    Me.DialogResult = Windows.Forms.DialogResult.OK

                                    frmB2BObj.SalestarOwner = SalestarOwner
                                    frmB2BObj.StartPosition = FormStartPosition.CenterScreen
                                    frmB2BObj.Show()
                                End If
                        End Select
                    End If

                End If
                ' Closes this form on every path that reaches here, including when the owner is a
                ' B2B wizard, when a B2B deal has no tariff, and when no wizard matched the
                ' channel.
                Me.Close()
            End If

        Catch exp As Exception
            ' Any error is shown as a critical message. The Close above is skipped, so this form
            ' stays open.
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
#End Region

End Class
