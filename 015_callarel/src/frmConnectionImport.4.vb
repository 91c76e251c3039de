' Matches imported connection rows to tariff and component products held in local lookup tables,
' fills in prices and commissions for a handset, SIM or tariff, and turns accepted import rows
' into connection and component records. Set_CommonData reads the connection definition for the
' current TariffProductID into shared form fields. Get_Tariff both sets TariffProductID and
' rewrites the import's product lines in the second table of dsImportData. AddProduct stores
' product, price and cost fields for each type and then lets GetProductPriceCommissionCashBack
' replace price and commission with values from the web service. SaveImport walks the first import
' table and either creates connections or closes existing ones along with their components.
' Because of Option Compare Text, checks such as sType = "HandSet" match regardless of case.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports Salestar.Reports

Partial Public Class frmConnectionImport
    Inherits frmBase
    ''' <summary>
    ''' Copies the connection type, service provider and non-mobile flag of the chosen connection
    ''' definition into form fields, and makes the tariff's commission provider the same as the
    ''' service provider.
    ''' </summary>
    Private Sub Set_CommonData()
        iConnectionDefinitionID = 0

        iConnectionDefinitionID = ShowServiceProviderScreen(TariffProductID, 0)

        Dim dr() As DataRow
        ' The ID is concatenated straight into the filter, so a result of 0 or an ID absent from
        ' dtConnectionDefinition yields no rows and the Else branch resets every field to 0 or
        ' False.
        dr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
        If dr.Length > 0 Then
            iConnectionTypeID = CInt(dr(0).Item("ConnectionTypeID"))
            iServiceProviderID = CInt(dr(0).Item("ServiceProviderID"))
            bNonMobileConnection = CBool(dr(0).Item("bNonMobileConnection"))
            TariffCommissionProviderID = iServiceProviderID
        Else
            iConnectionTypeID = 0
            iServiceProviderID = 0
            bNonMobileConnection = False
            TariffCommissionProviderID = 0
        End If

        'Get dealer name

        If dtNetworkSelect.Select("NetworkDealerCode = '" & iDealerCode & "'").Length > 0 Then
            ' Only when the dealer code appears among the network dealer codes is the item kept
            ' and the name taken from the first row of the session's company data; otherwise
            ' iRemoveItem and dealerName keep their previous values.
            iRemoveItem = False
            dealerName = cSession.CompanyData.Tables(0).Rows(0).Item("TradingName").ToString
        End If
    End Sub
    ''' <summary>
    ''' For each component row, finds supplier products whose code or supplier product ID equals the
    ''' row's ProductCode, keeps one whose product type matches the component's type, and then
    ''' writes an error text for rows left without a valid ProductID.
    ''' </summary>
    Private Function Get_Comopnent() As Integer
        Dim drTariff() As DataRow
        Dim drProduct() As DataRow
        Dim ProductCode1 As String
        For Each dr As DataRow In dtComp.Rows
            drTariff = dtProductSupplierList.Select("SupplierProductCode ='" & dr("ProductCode").ToString + "' or SupplierProductID = '" & dr("ProductCode").ToString + "'")
            ProductCode1 = dr("ProductCode").ToString
            ' Every qualifying candidate overwrites ProductID and DealerID, so when several match
            ' the last one wins; a row with no match keeps the ProductID it already had.
            For Each drProductrow As DataRow In drTariff
                drProduct = dtProduct.Select(" ProductID =" & drProductrow.Item("ProductID") & " and ProductTypeId = " & dr.Item("ProductTypeId") & "")
                If drProduct.Length > 0 Then
                    dr("ProductID") = drProductrow.Item("ProductID")
                    dr("DealerID") = iDealerID
                Else
                End If
            Next
            ' Val turns an empty or null ProductID into 0, so with code X1 and no match the row
            ' gets "Invalid Component. - X1"; a matched row has its Error cleared.
            If Val(dr("ProductID").ToString) < 1 Then dr("Error") = "Invalid Component. - " & dr("ProductCode").ToString Else dr("Error") = ""
        Next

    End Function
    ''' <summary>
    ''' Picks the tariff product for one import row and syncs the tariff line in the import's
    ''' product table; when no tariff qualifies the row gets bError instead.
    ''' </summary>
    Private Function Get_Tariff(ByVal drImport As DataRow) As Integer
        Dim drTariff() As DataRow
        Dim drProduct() As DataRow, drProductclass() As DataRow
        Dim drTariffrow As DataRow
        Dim drProductrow As DataRow
        Try

            ' Without a tariff code nothing can be matched, so the row is flagged and the function
            ' leaves before TariffProductID is reset, keeping its earlier value.
            If IsDBNull(drImport.Item("TariffCode")) Then
                drImport("TariffName") = DBNull.Value
                drImport("bError") = True
                Exit Function
            End If
            ' Reset so that a search that finds nothing leaves 0, which the check after the loop
            ' treats as failure.
            TariffProductID = 0
            drTariff = dtProductSupplierList.Select("(SupplierProductCode ='" & drImport.Item("TariffCode").ToString + "' or SupplierProductID = '" & drImport.Item("TariffCode").ToString + "') and SupplierId = " & NetworkServiceProvider)

            If drTariff.Length > 0 Then

                For Each drTariffrow In drTariff
                    ' TariffName is written for each candidate examined, so it ends up as the
                    ' chosen candidate's name, or is blanked later if none qualifies.
                    drImport("TariffName") = drTariffrow("ProductName")
                    ' Upgrades that are not sharer rows need a product of type 3; every other row
                    ' needs type 2. Both branches then follow the same steps.
                    If drImport("bUpgrade") = True And drImport("bSharer") = False Then
                        TariffProductID = drTariffrow.Item("productID")
                        drProduct = dtProduct.Select("ProductID=" & TariffProductID & " and ProductTypeId = 3 ")
                        If drProduct.Length > 0 Then
                            TariffProductTypeID = drProduct(0)("ProductTypeID")
                            ' When the tariff changes or iNetworkID is 5 only the product class
                            ' must match; otherwise its ConnectionDuration must also equal the
                            ' row's Duration, where Val turns "24" into 24 and an empty value into
                            ' 0.
                            If drImport("bTariffChange") = True Or iNetworkID = 5 Then
                                drProductclass = dtProductClass.Select("ProductTypeId = 3 and ProductClassId = " & drProduct(0)("ProductClassID"))
                            Else
                                drProductclass = dtProductClass.Select("ProductTypeId = 3 and ProductClassId = " & drProduct(0)("ProductClassID") & " And ConnectionDuration=" & Val(drImport.Item("Duration").ToString))
                            End If
                            ' The first candidate whose class matches ends the search with
                            ' TariffProductID set; any failure resets it to 0 and the next is
                            ' tried, so with candidates A and B where A's duration differs, B is
                            ' chosen.
                            If drProductclass.Length > 0 Then Exit For
                            TariffProductID = 0
                        Else
                            TariffProductID = 0
                        End If
                    Else
                        TariffProductID = drTariffrow.Item("productID")
                        drProduct = dtProduct.Select("ProductID=" & TariffProductID & " and ProductTypeId = 2 ")
                        If drProduct.Length > 0 Then
                            TariffProductTypeID = drProduct(0)("ProductTypeID")

                            If drImport("bTariffChange") = True Or iNetworkID = 5 Then
                                drProductclass = dtProductClass.Select("ProductTypeId = 2 and ProductClassId = " & drProduct(0)("ProductClassID"))
                            Else
                                drProductclass = dtProductClass.Select("ProductTypeId = 2 and ProductClassId = " & drProduct(0)("ProductClassID") & " And ConnectionDuration=" & Val(drImport.Item("Duration").ToString))

                            End If
                            If drProductclass.Length > 0 Then Exit For
                            TariffProductID = 0
                        Else
                            TariffProductID = 0
                        End If

                    End If

                Next

            End If
            If TariffProductID = 0 Then
                drImport("TariffName") = ""
                drImport("bError") = True
            Else
                ' The row's type 2 or 3 lines not yet tied to a connection component are removed
                ' first; Select returns an array, so removing rows while looping over it is
                ' allowed.
                Dim drImprow() As DataRow = dsImportData.Tables(1).Select("importConnectionID = " & drImport("importConnectionID") & " And ImportConnectionComponentID is null")
                For Each drrow As DataRow In drImprow
                    If Val(drrow("ProductTypeid").ToString) = 2 Or Val(drrow("ProductTypeid").ToString) = 3 Then
                        dsImportData.Tables(1).Rows.Remove(drrow)
                    End If
                Next
                ' A line whose ProductCode already equals the tariff code is reused, and if it was
                ' removed above a new line is added. A reused line with a DisconnectedDate
                ' switches the row to not connect, which SaveImport treats as a return.
                Dim drT() As DataRow = dsImportData.Tables(1).Select("importConnectionID = " & drImport("importConnectionID") & " and ProductCode ='" & drImport.Item("TariffCode") & "'")
                If drT.Length > 0 Then
                    drT(0)("ProductCode") = drImport.Item("TariffCode")
                    drT(0)("bError") = False
                    drT(0)("ProductID") = TariffProductID
                    drT(0)("ProductTypeID") = TariffProductTypeID
                    If Not IsDBNull(drT(0)("DisconnectedDate")) Then drImport("bConnect") = False
                Else
                    Dim drF As DataRow
                    drF = dsImportData.Tables(1).NewRow
                    drF("ProductCode") = drImport.Item("TariffCode")
                    drF("importConnectionID") = drImport.Item("importConnectionID")
                    drF("bError") = False
                    drF("ProductID") = TariffProductID
                    drF("ProductTypeID") = TariffProductTypeID
                    dsImportData.Tables(1).Rows.Add(drF)
                End If
            End If
        Catch ex As Exception

            ' Any exception marks the import row as an error instead of stopping the caller.
            drImport("bError") = True
        End Try
    End Function
    ''' <summary>
    ''' Loads the product into the ID, type, price, commission provider and cost fields for HandSet,
    ''' Sim or Tariff; any other sType, or a product missing from dtProduct, changes nothing.
    ''' </summary>
    Private Function AddProduct(ByVal sType As String, ByVal iProductID As Integer)
        Dim drProduct() As DataRow
        Dim drPriceCommission() As DataRow
        Dim drProductrow As DataRow
        Try
            drProduct = dtProduct.Select("ProductID=" & iProductID)
            Dim dsPriceCommission As DataSet
            dsPriceCommission = oWS.ProductCommissionBySupplierList(iServiceProviderID, iProductID, cSession.DealerCode)
            ' When the service returns no dataset an empty array is used, so the commission
            ' provider becomes 0.
            If Not dsPriceCommission Is Nothing Then drPriceCommission = dsPriceCommission.Tables("tblProductCommission").Select("ProductID=" & iProductID) Else drPriceCommission = New DataRow() {}
            If drProduct.Length > 0 Then
                If sType = "HandSet" Then
                    HandsetProductID = iProductID
                    HandsetProductTypeID = drProduct(0)("ProductTypeID")
                    ' Type 2 products start at price 0; others take RetailPrice through CInt,
                    ' which rounds halves to even, so 12.5 gives 12 and 13.5 gives 14.
                    If HandsetProductTypeID = 2 Then
                        HandsetPrice = 0
                    Else
                        HandsetPrice = CInt(drProduct(0)("RetailPrice"))
                    End If
                    If drPriceCommission.Length > 0 Then HandsetCommissionProviderID = drPriceCommission(0)("SupplierID") Else HandsetCommissionProviderID = 0
                    HandsetCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                    ' Called last because it may overwrite HandsetPrice and set HandsetCommission;
                    ' if it fails, the values set above remain.
                    GetProductPriceCommissionCashBack(sType, iProductID, HandsetCommissionProviderID)
                ElseIf sType = "Sim" Then
                    SimProductID = iProductID
                    SimProductTypeID = drProduct(0)("ProductTypeID")
                    If SimProductTypeID = 2 Then
                        SimPrice = 0
                    Else
                        SimPrice = CInt(drProduct(0)("RetailPrice"))
                    End If
                    If drPriceCommission.Length > 0 Then SimCommissionProviderID = drPriceCommission(0)("SupplierID") Else SimCommissionProviderID = 0
                    SimCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                    GetProductPriceCommissionCashBack(sType, iProductID, SimCommissionProviderID)
                ElseIf sType = "Tariff" Then
                    TariffProductID = iProductID
                    TariffProductTypeID = drProduct(0)("ProductTypeID")
                    If TariffProductTypeID = 2 Then
                        TariffPrice = 0
                    Else
                        TariffPrice = CInt(drProduct(0)("RetailPrice"))
                    End If
                    If drPriceCommission.Length > 0 Then TariffCommissionProviderID = drPriceCommission(0)("SupplierID") Else TariffCommissionProviderID = 0
                    TariffCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                    GetProductPriceCommissionCashBack(sType, iProductID, TariffCommissionProviderID)
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user, and fields assigned before the failure keep their new
            ' values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Reads price and commission for one product from the service's first row into the fields of
    ''' the given type; with no rows, or on any exception, which is ignored, the existing values
    ''' stay.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal stype As String, ByVal ProductID As Integer, ByVal CommissionProviderID As Integer)
        Dim drPrice As DataRow

        Try
            Dim dsComm As DataSet
            dsComm = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            Dim dtR As DataTable
            dtR = dsComm.Tables("tblProductPriceCommissionCashBack")
            If dtR.Rows.Count > 0 Then
                drPrice = dtR.Rows(0)
                If stype = "HandSet" Then
                    HandsetPrice = CInt(drPrice("RetailPrice"))
                    ' Commission prefers CountryCommission, then CategoryCommission, then 0; a
                    ' null country value with a category value of 5 gives 5.
                    HandsetCommission = IIf(IsDBNull(drPrice("CountryCommission")), IIf(IsDBNull(drPrice("CategoryCommission")), 0, drPrice("CategoryCommission")), drPrice("CountryCommission"))
                ElseIf stype = "Sim" Then
                    SimPrice = CInt(drPrice("RetailPrice"))
                    SimCommission = IIf(IsDBNull(drPrice("CountryCommission")), IIf(IsDBNull(drPrice("CategoryCommission")), 0, drPrice("CategoryCommission")), drPrice("CountryCommission"))
                ElseIf stype = "Tariff" Then
                    TariffPrice = CInt(drPrice("RetailPrice"))
                    TariffCommission = IIf(IsDBNull(drPrice("CountryCommission")), IIf(IsDBNull(drPrice("CategoryCommission")), 0, drPrice("CategoryCommission")), drPrice("CountryCommission"))
                End If
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Saves each import row that has no error and is not a distributor connection: rows to connect
    ''' are created or linked to an active connection and get their components, while rows to return
    ''' close the active connection and its components.
    ''' </summary>
    Private Sub SaveImport()

        Try
            Dim drConnect As DataRow
            For Each drConnect In dsImportData.Tables(0).Select("bError = 0 and bDistributorConnection = 0")
                ChqbConnect = True
                ' A null bConnect counts as 1, so rows are connected unless set otherwise.
                If IIf(IsDBNull(drConnect("bConnect")), 1, drConnect("bConnect")) = 1 Then
                    If drConnect("ExistingConnectionID").ToString = "" Then
                        SetConnectionData(True, drConnect)
                    Else
                        ' The service calls below run with the session's user name and password as
                        ' authentication.
                        Dim Oauth As New cSalestarAuthentication()
                        Oauth.UserName = cSession.UserName
                        Oauth.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = Oauth
                        Dim dr() As DataRow
                        ' Only an active connection with this ConnectionID is reused and copied
                        ' into dtConnection; without one a new connection is created.
                        dr = oWS.ConnectionListByConnectionID(0, drConnect("ConnectionID"), cSession.DealerCode).Tables(0).Select("bActive = 1")
                        If dr.Length > 0 Then
                            drConnect("ConnectionID") = dr(0)("ConnectionID")
                            dtConnection.ImportRow(dr(0))
                        Else
                            SetConnectionData(True, drConnect)
                        End If
                    End If

                    ' Components are written for both new and reused connections.
                    SetConnectionComponentData(drConnect)
                Else
                    'Return Old Connection and Update New Connection as new Connection
                    If drConnect("ExistingConnectionID").ToString = "" Then
                        ' A return row without an existing connection is still saved as a new
                        ' connection with its components.
                        SetConnectionData(True, drConnect)
                        SetConnectionComponentData(drConnect)
                    Else
                        Dim Oauth As New cSalestarAuthentication()
                        Oauth.UserName = cSession.UserName
                        Oauth.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = Oauth
                        Dim dr() As DataRow
                        dr = oWS.ConnectionListByConnectionID(0, drConnect("ConnectionID"), cSession.DealerCode).Tables(0).Select("bActive = 1")
                        If dr.Length > 0 Then
                            ' The active connection is closed locally: inactive, given the
                            ' import's DisconnectedDate and status 6, then copied into
                            ' dtConnection; with no active connection nothing is saved for the
                            ' row.
                            iConnectionID = CInt(dr(0)("ConnectionID"))
                            dr(0)("bActive") = 0
                            dr(0)("DisconnectedDate") = drConnect("DisconnectedDate")
                            dr(0)("ConnectionStatusID") = 6
                            dtConnection.ImportRow(dr(0))
                            Dim dtConnectionC As DataTable
                            dtConnectionC = oWS.ConnectionComponentList(drConnect("ConnectionID"), cSession.DealerCode).Tables(0)
                            ' Each component of that connection is marked inactive and returned
                            ' with the same disconnection date before being copied into
                            ' dtConnectionComponent.
                            For Each drComp As DataRow In dtConnectionC.Rows
                                drComp("ConnectionId") = drConnect("ConnectionID")
                                drComp("DisconnectedDate") = drConnect("DisconnectedDate")
                                drComp("bActive") = 0
                                drComp("bReturned") = 1
                                dtConnectionComponent.ImportRow(drComp)
                            Next

                        End If
                    End If
                End If
            Next
        Catch ex As Exception

            ' The Try wraps the whole loop, so an exception reports its message and leaves the
            ' remaining rows unsaved.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


End Class
