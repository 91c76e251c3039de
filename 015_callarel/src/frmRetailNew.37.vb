' Builds the prepay pieces of a retail sale in the form's in-memory tables, and sets up the form's
' print checks and side grids. AddPrePayProduct turns a product ID into a filled Product value,
' taking prices, commissions and cash back from the arguments or from the product table and the
' commission lookup. SetPrePayConnectionData adds one connection row and stores its ID in
' iConnectionID. SetPrePayConnectionComponentData then adds tariff and SIM rows that point at that
' ID, so it must run after SetPrePayConnectionData. Both connection routines share iConnectionID,
' dtConnection and dtConnectionComponent, and record each component's product or trackable-item ID
' in two form-level arrays.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Method"
#Region "SCPID Connect 2011 Sims Module"

    ''' <summary>
    ''' Every optional numeric argument uses -1 to mean "not supplied, look it up", so an explicit
    ''' -1 can't be passed as a real value. If no product row matches, the function returns
    ''' Product's default value. If any step throws, it shows a message box and also returns that
    ''' default value.
    ''' </summary>
    Private Function AddPrePayProduct(ByVal iProductID As Integer, _
                                      Optional ByVal iCommissionProviderID As Integer = 0, _
                                      Optional ByVal dCommission As Decimal = -1, _
                                      Optional ByVal dPrice As Decimal = -1, _
                                      Optional ByVal dCashBack As Decimal = -1, _
                                      Optional ByVal bDealItem As Boolean = False, _
                                      Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                      Optional ByVal dCommissionForGP As Decimal = -1, _
                                      Optional ByVal dNonSaleStaffCommissionForGP As Decimal = -1, _
                                      Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, _
                                      Optional ByVal dSubsidyMargin As Decimal = -1, _
                                      Optional ByVal dHandsetSubsidyCommissionForGP As Decimal = -1, _
                                      Optional ByVal dFOCAmountForSale As Decimal = -1, _
                                      Optional ByVal dUpgradePremiumForSale As Decimal = -1) As Product

        Try
            ' Builds the filter by string concatenation, which works because the ID is an Integer.
            Dim dtrProduct As DataRow() = dtProduct.Select("ProductID=" & iProductID)
            Dim dtrConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductID=" & iProductID)


            Dim udtProduct As Product
            Dim bContinue As Boolean = False


            ' The product's fields are filled only when the product exists in dtProduct.
            bContinue = (dtrProduct.Length > 0)
            If bContinue Then

                udtProduct.pProductID = iProductID
                udtProduct.pProductCode = CStr(dtrProduct(0)("ProductCode"))
                udtProduct.pName = CStr(dtrProduct(0)("Name"))
                ' Make and Model may be null in the table and become empty strings, while
                ' ProductCode and Name are cast directly, so a null in those two ends in the catch
                ' block.
                udtProduct.pMake = CStr(IIf(IsDBNull(dtrProduct(0)("Make")), "", dtrProduct(0)("Make")))
                udtProduct.pModel = CStr(IIf(IsDBNull(dtrProduct(0)("Model")), "", dtrProduct(0)("Model")))
                udtProduct.pQty = 1
                udtProduct.pTax = 0 ' for retail price excluding tax
                udtProduct.pProductTypeID = CInt(dtrProduct(0)("ProductTypeID"))
                udtProduct.pProductClassID = CInt(dtrProduct(0)("ProductClassID"))

                ' miPrePayConnectionDurationForGP is set from the ConnectionDuration of a product
                ' class, and a null duration becomes 0. When the product being added is type 2 or
                ' 3, its own class is used. Otherwise the class comes from the first type 2 or 3
                ' row already in dtConnectionComponent, and if there is no such row the field
                ' keeps its previous value.
                Dim dtb As DataTable = cSession.dsCache.Tables("tblProductClass")
                If (dtrProduct(0)("ProductTypeID") = 2 Or dtrProduct(0)("ProductTypeID") = 3) Then


                    ' Select(...)(0) assumes the class exists in tblProductClass. A missing class
                    ' raises an index error that lands in the catch block.
                    miPrePayConnectionDurationForGP = IIf(IsDBNull(dtb.Select("ProductClassID=" & dtrProduct(0)("ProductClassID"))(0)("ConnectionDuration")) = True, 0, dtb.Select("ProductClassID=" & dtrProduct(0)("ProductClassID"))(0)("ConnectionDuration"))

                Else
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then


                        Dim dtrproductclass As DataRow() = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        ' Looks up the product behind the first tariff-type component to get its
                        ' ProductClassID, because component rows don't carry that column in this
                        ' code.
                        Dim dtruct As DataRow() = dtProduct.Select("ProductID=" & dtrproductclass(0)("ProductID"))

                        miPrePayConnectionDurationForGP = IIf(IsDBNull(dtb.Select("ProductClassID=" & dtruct(0)("ProductClassID"))(0)("ConnectionDuration")) = True, 0, dtb.Select("ProductClassID=" & dtruct(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else
                    End If
                End If

                udtProduct.pEBusinessProcessID = CInt(dtrProduct(0)("EBusinessProcessID"))
                udtProduct.pDealerPrice = CDec(dtrProduct(0)("DealerPrice"))
                udtProduct.PaymentTermID = CInt(dtrProduct(0)("PaymentTermID"))

                ' Price rules. With no price given, a type 2 product costs 0 and any other product
                ' takes RetailPrice. A deal item with a given price keeps pPrice at its default.
                ' Any other call uses dPrice. For example, dPrice = 9.99 with bDealItem False
                ' gives pPrice = 9.99.
                If dPrice = -1 Then
                    If (udtProduct.pProductTypeID = 2) Then
                        udtProduct.pPrice = 0 ' Tariff product are free.
                    Else
                        udtProduct.pPrice = CDec(dtrProduct(0)("RetailPrice"))
                    End If
                ElseIf bDealItem = True Then
                    'If Retail Deal item price not set then no price set in Deal Component nor product table.
                Else
                    udtProduct.pPrice = dPrice
                End If

                ' pCommissionProviderID must be set before the commission lookup below, because
                ' the lookup is passed this field.
                udtProduct.pCommissionProviderID = iCommissionProviderID
                udtProduct.pCost = CDec(IIf(IsDBNull(dtrProduct(0)("CostPrice")), 0, dtrProduct(0)("CostPrice")))

                If dCashBack = -1 Then
                    udtProduct.pCashBack = CDec(IIf(IsDBNull(dtrProduct(0)("CashBack")), 0, dtrProduct(0)("CashBack")))
                Else
                    udtProduct.pCashBack = dCashBack
                End If

                If dCommission = -1 Or dCommissionForGP = -1 Or dNonSaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    Dim dCommissionTemp As Decimal ' Used for get Commission
                    Dim dNonSaleStaffCommissionTemp As Decimal ' Used for get Non Sale Staff Commission
                    Dim dCommissionForGPTemp As Decimal ' Used for get GP Commission for GP Section After Prepay Suffiency check
                    Dim dNonSaleStaffCommissionForGPTemp As Decimal ' Used for get Non Sale Staff Created Deal item GP Commission for GP Section After Prepay Suffiency check

                    ' The Decimal.Zero and 0 arguments sit where price, cash back and the subsidy
                    ' fields go, so only the four commission temporaries matter for this call.
                    GetPrePayProductPriceCommissionCashBack(udtProduct.pProductID, udtProduct.pCommissionProviderID, _
                                                            Decimal.Zero, dCommissionTemp, Decimal.Zero, dNonSaleStaffCommissionTemp, _
                                                            dCommissionForGPTemp, dNonSaleStaffCommissionForGPTemp, 0, Decimal.Zero)

                    If dCommission = -1 Then
                        udtProduct.pCommission = dCommissionTemp
                    End If
                    If NonSaleStaffCommission = -1 Then
                        udtProduct.pNonSaleStaffCommission = dNonSaleStaffCommissionTemp
                    End If
                    If dCommissionForGP = -1 Then
                        udtProduct.pCommissionForGP = dCommissionForGPTemp
                    End If
                    If dNonSaleStaffCommissionForGP = -1 Then
                        udtProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGPTemp
                    End If
                End If
                ' Explicit commission arguments are applied after the lookup block. They win even
                ' when that block ran because some other figure was missing.
                If Not dCommission = -1 Then
                    udtProduct.pCommission = dCommission
                End If
                If Not dCommissionForGP = -1 Then
                    udtProduct.pCommissionForGP = dCommissionForGP
                End If
                If dNonSaleStaffCommissionForGP <> -1 Then
                    udtProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGP
                End If

                If Not NonSaleStaffCommission = -1 Then
                    udtProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If

                ' With no rule ID supplied, the product's own pCustomerHandsetSubsidyRuleID is
                ' handed to the lookup, in the same way the commission temporaries are, and no
                ' assignment follows. With an ID supplied, that ID is stored directly.
                If iCustomerHandsetSubsidyRuleID = -1 Then
                    GetPrePayProductPriceCommissionCashBack(udtProduct.pProductID, udtProduct.pCommissionProviderID, _
                                                    Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, _
                                                    udtProduct.pCustomerHandsetSubsidyRuleID, Decimal.Zero)
                Else
                    udtProduct.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If
                ' The subsidy margin works the same way: it comes from a separate lookup into
                ' pSubsidyMargin unless dSubsidyMargin is given.
                If dSubsidyMargin = -1 Then
                    GetPrePayProductPriceCommissionCashBack(udtProduct.pProductID, udtProduct.pCommissionProviderID, _
                                                             Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, Decimal.Zero, _
                                                             0, udtProduct.pSubsidyMargin)
                Else
                    udtProduct.pSubsidyMargin = dSubsidyMargin
                End If

                udtProduct.pTaxRate = CDec(IIf(IsDBNull(dtrProduct(0)("TaxRate")), 0, dtrProduct(0)("TaxRate")))
                udtProduct.pActualCost = udtProduct.pCost

                ' Becomes 1 only when tblSystemSetting is loaded and has row 124. The If on the
                ' next line relies on the implicit conversion of that Integer to Boolean.
                Dim dtrActualCost As Integer = If(cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0, 1, 0)
                If dtrActualCost Then
                    ' Under Option Compare Text the setting is compared as text with "2". Any
                    ' other value, or a missing row, leaves pUseActualCost False.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                        'If allow to get ActualCost from GR/GI Table.
                        udtProduct.pUseActualCost = True
                    Else
                        udtProduct.pUseActualCost = False
                    End If
                Else
                    udtProduct.pUseActualCost = False
                End If
                AddPrePayProduct = udtProduct

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Function

    ''' <summary>
    ''' Declared as Boolean, but both paths end without a True, so callers always get False. The
    ''' result can't be used to detect a failure, which shows only as a message box.
    ''' </summary>
    Private Function SetPrePayConnectionData() As Boolean

        Try
            ' The extra columns are added on first use, so the column writes further down don't
            ' fail on a table loaded without them. Each block checks for the column first, which
            ' makes repeat calls harmless.
            If Not dtConnection.Columns.Contains("TariffSupplierProductCode") Then
                Dim TariffSupplierProductCode As DataColumn
                TariffSupplierProductCode = New DataColumn("TariffSupplierProductCode")
                TariffSupplierProductCode.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(TariffSupplierProductCode)
            End If

            If Not dtConnection.Columns.Contains("EMEINumber") Then
                Dim EMEINumber As DataColumn
                EMEINumber = New DataColumn("EMEINumber")
                EMEINumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(EMEINumber)
            End If
            If Not dtConnection.Columns.Contains("SIMSerialNumber") Then
                Dim SIMSerialNumber As DataColumn
                SIMSerialNumber = New DataColumn("SIMSerialNumber")
                SIMSerialNumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(SIMSerialNumber)
            End If
            If Not dtConnection.Columns.Contains("ServiceOptions") Then
                Dim ServiceOptions As DataColumn
                ServiceOptions = New DataColumn("ServiceOptions")
                ServiceOptions.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(ServiceOptions)
            End If
            If Not dtConnection.Columns.Contains("CreditCheckResult") Then
                Dim CreditCheckResult As DataColumn
                CreditCheckResult = New DataColumn("CreditCheckResult")
                CreditCheckResult.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(CreditCheckResult)
            End If
            If Not dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                Dim TariffEbusinessProcessID As DataColumn
                TariffEbusinessProcessID = New DataColumn("TariffEbusinessProcessID")
                TariffEbusinessProcessID.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(TariffEbusinessProcessID)
            End If
            If Not dtConnection.Columns.Contains("NumberOfConnection") Then
                Dim NumberOfConnection As DataColumn
                NumberOfConnection = New DataColumn("NumberOfConnection")
                NumberOfConnection.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(NumberOfConnection)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                Dim PhoneNumberSimCard As DataColumn
                PhoneNumberSimCard = New DataColumn("PhoneNumberSimCard")
                PhoneNumberSimCard.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(PhoneNumberSimCard)
            End If
            If Not dtConnection.Columns.Contains("PhoneNumberSimCard") Then
                Dim PhoneNumberSimCard As DataColumn
                PhoneNumberSimCard = New DataColumn("PhoneNumberSimCard")
                PhoneNumberSimCard.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(PhoneNumberSimCard)
            End If


            If Not dtConnection.Columns.Contains("RecurringPaymentType") Then
                Dim RecurringPaymentType As DataColumn
                RecurringPaymentType = New DataColumn("RecurringPaymentType")
                RecurringPaymentType.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(RecurringPaymentType)
            End If

            If Not dtConnection.Columns.Contains("UsagePaymentType") Then
                Dim UsagePaymentType As DataColumn
                UsagePaymentType = New DataColumn("UsagePaymentType")
                UsagePaymentType.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(UsagePaymentType)
            End If

            If Not dtConnection.Columns.Contains("NetworkID") Then
                Dim NetworkID As DataColumn
                NetworkID = New DataColumn("NetworkID")
                NetworkID.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(NetworkID)
            End If

            If Not dtConnection.Columns.Contains("ExistingCustomer") Then
                Dim ExistingCustomer As DataColumn
                ExistingCustomer = New DataColumn("ExistingCustomer")
                ExistingCustomer.DataType = System.Type.GetType("System.Boolean")
                dtConnection.Columns.Add(ExistingCustomer)
            End If
            ' IsPostpay is fixed at False here, so a new row is always created and later added.
            ' The branch that looks up an existing row by iConnectionID is not taken.
            Dim dtrConnection As DataRow
            Dim IsPostpay As Boolean = False

            If IsPostpay Then
                dtrConnection = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            Else
                ' NewRow gives the row whatever default the table defines for ConnectionID. That
                ' value becomes iConnectionID, and every component row added afterwards links to
                ' the connection through it.
                dtrConnection = dtConnection.NewRow()

                iConnectionID = dtrConnection("ConnectionID")
                dtrConnection("SaleOrderID") = iSaleOrderID


            End If

            ' connection ID set
            Dim dtbConnectionDefinition As DataTable = cSession.dsCache.Tables("tblConnectionDefinition")
            ' Takes the first definition matching iPrepayConnectionDefinitionID. If the definition
            ' isn't cached, indexing the empty result throws, a message box is shown and no row is
            ' added.
            Dim dtrConnectionDefinition As DataRow = dtbConnectionDefinition.Select("ConnectionDefinitionID=" & iPrepayConnectionDefinitionID)(0)
            dtrConnection("ConnectionDefinitionID") = dtrConnectionDefinition("ConnectionDefinitionID")
            dtrConnection("ConnectionTypeID") = dtrConnectionDefinition("ConnectionTypeID")
            dtrConnection("bPrePay") = dtrConnectionDefinition("bPrePay")
            dtrConnection("SiteID") = cSession.LogedInSiteID
            dtrConnection("EmployeeID") = cSession.LogedInEmployeeID
            ' A customer ID of 0 means no customer, so it is stored as a database null.
            dtrConnection("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            dtrConnection("bActive") = 1
            dtrConnection("CreditCheckReference") = String.Empty
            dtrConnection("Reference") = String.Empty
            dtrConnection("AlternativeReference") = String.Empty
            dtrConnection("PhoneNumber") = strPrePayPhoneNo

            dtrConnection("ExistingPhoneNumberForPort") = String.Empty
            dtrConnection("PACNumber") = String.Empty
            dtrConnection("UserName") = String.Empty
            ' Prepay definitions get a null RenewalDate. For other definitions the column keeps
            ' its new-row default.
            If dtrConnectionDefinition("bPrePay") Then
                dtrConnection("RenewalDate") = DBNull.Value
            Else
            End If
            ' The billing, registration and activation dates are all set to the moment the row is
            ' built.
            dtrConnection("BillingDate") = DateTime.Now
            dtrConnection("RegisteredDate") = DateTime.Now
            dtrConnection("ActivatedDate") = DateTime.Now
            ' The tariff comes from udtPrepayTariff, and the phone number, SIM serial and network
            ' come from the form's prepay fields, so those must be set before this method is
            ' called.
            dtrConnection("MainTariffID") = udtPrepayTariff.pProductID
            dtrConnection("PortExsistingNetworkID") = 0
            dtrConnection("PortExsistingTariffType") = "Pay as you go"
            dtrConnection("ConnectionStatusID") = 2
            dtrConnection("SIMSerialNumber") = strPrepaySerialNo
            dtrConnection("NumberOfConnection") = 1
            dtrConnection("NetworkID") = iPrePayNetworkID

            Dim strServiceOptions As String = ""
            Dim strPrepayServiceOption As String = ""


            ' ServiceOptions is written from strPrepayServiceOption, which is still the empty
            ' string at this point.
            dtrConnection("ServiceOptions") = strPrepayServiceOption
            If Not IsPostpay Then
                ' The row joins the table only after all its columns are set, so nothing sees a
                ' half-filled connection row.
                dtConnection.Rows.Add(dtrConnection)
            End If

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Always returns False, for the same reason as SetPrePayConnectionData. A product ID of 0 or
    ''' less in the tariff or SIM means that component is absent and no row is added for it.
    ''' </summary>
    Private Function SetPrePayConnectionComponentData() As Boolean

        Try
            ' ReDim to -1 empties both arrays. AddPrePayConnectionCommponentRow grows them from
            ' upper bound -1, so each call of this method starts both lists afresh.
            ReDim iPrePayProductIDs(-1)
            ReDim iPrePaytrackableItemIDs(-1)

            'connection prepay tariff

            Dim dtrSim As DataRow
            Dim dtrTariff As DataRow
            If udtPrepayTariff.pProductID > 0 Then
                ' The tariff row is added before the SIM row, so the ID arrays list the tariff
                ' first.
                dtrTariff = AddPrePayConnectionCommponentRow(udtPrepayTariff)

                dtConnectionComponent.Rows.Add(dtrTariff)
            End If



            'connection prepay sim (free)
            If udtPrepaySIM.pProductID > 0 Then
                dtrSim = AddPrePayConnectionCommponentRow(udtPrepaySIM)

                dtConnectionComponent.Rows.Add(dtrSim)
            End If


            Return Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


    ''' <summary>
    ''' Builds a component row but doesn't add it to the table, so the caller must call Rows.Add.
    ''' The row is linked to iExistingPrePayConnectionID when the flag is set, otherwise to
    ''' iConnectionID. Exceptions are rethrown, not shown.
    ''' </summary>
    Private Function AddPrePayConnectionCommponentRow(ByVal udtProduct As Product, Optional ByVal bAddHandSetToExistingPrePayConnection As Boolean = False) As DataRow

        Try
            Dim dtrProduct As DataRow

            dtrProduct = dtConnectionComponent.NewRow

            dtrProduct("ConnectionID") = If(bAddHandSetToExistingPrePayConnection = True, iExistingPrePayConnectionID, iConnectionID)
            dtrProduct("ProductID") = udtProduct.pProductID
            dtrProduct("Quantity") = udtProduct.pQty
            ' Items without a trackable item ID are recorded by product ID. Items with one are
            ' recorded by trackable-item ID, and only they get TrackableItemID set in the row.
            If udtProduct.pTrackableItemID = 0 Then
                ' Grows the array by one and writes the new last slot. For example, an empty array
                ' has upper bound -1, becomes size 1, and the ID goes into index 0.
                ReDim Preserve iPrePayProductIDs(iPrePayProductIDs.GetUpperBound(0) + 1)
                iPrePayProductIDs(iPrePayProductIDs.Length - 1) = udtProduct.pProductID
            Else
                dtrProduct("TrackableItemID") = udtProduct.pTrackableItemID
                ReDim Preserve iPrePaytrackableItemIDs(iPrePaytrackableItemIDs.GetUpperBound(0) + 1)
                iPrePaytrackableItemIDs(iPrePaytrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID
            End If
            dtrProduct("CommissionProviderID") = udtProduct.pCommissionProviderID

            dtrProduct("ActivatedDate") = DateTime.Now
            dtrProduct("bActive") = 1
            dtrProduct("Price") = udtProduct.pPrice
            dtrProduct("Cost") = udtProduct.pCost
            dtrProduct("ActualCost") = udtProduct.pActualCost
            dtrProduct("Commission") = udtProduct.pCommission
            ' Val of the value concatenated with "" goes through a string and back to a number
            ' before storing.
            dtrProduct("TotalNonSaleStaffCommission") = Val(udtProduct.pNonSaleStaffCommission & "")
            dtrProduct("CashBack") = udtProduct.pCashBack
            dtrProduct("PaymentTermID") = udtProduct.PaymentTermID
            dtrProduct("DealItemID") = udtProduct.pDealItemID
            dtrProduct("DealerPrice") = udtProduct.pDealerPrice
            dtrProduct("TotalCommissionDueForGP") = udtProduct.pCommissionForGP
            dtrProduct("TotalNonSaleStaffCommissionForGP") = Val(udtProduct.pNonSaleStaffCommissionForGP & "")
            dtrProduct("ProductTypeID") = udtProduct.pProductTypeID

            ' Each of these three extra columns is created only when a product first has a nonzero
            ' value for it. A zero value leaves the column absent, or leaves the row's cell at its
            ' default.
            If (Not udtProduct.pHandsetSubsidyCommissionForGP = Decimal.Zero) Then
                If Not dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                    Dim HandsetSubsidyCommissionForGP As DataColumn
                    HandsetSubsidyCommissionForGP = New DataColumn("HandsetSubsidyCommissionForGP")
                    HandsetSubsidyCommissionForGP.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(HandsetSubsidyCommissionForGP)
                End If
                dtrProduct("HandsetSubsidyCommissionForGP") = udtProduct.pHandsetSubsidyCommissionForGP
            End If

            If Not udtProduct.pFOCAmountForSale = Decimal.Zero Then
                If Not dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                    Dim FOCAmountForSale As DataColumn
                    FOCAmountForSale = New DataColumn("FOCAmountForSale")
                    FOCAmountForSale.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(FOCAmountForSale)
                End If
                dtrProduct("FOCAmountForSale") = udtProduct.pFOCAmountForSale
            End If
            If Not udtProduct.pUpgradePremiumForSale = Decimal.Zero Then
                If Not dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                    Dim UpgradePremiumForSale As DataColumn
                    UpgradePremiumForSale = New DataColumn("UpgradePremiumForSale")
                    UpgradePremiumForSale.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(UpgradePremiumForSale)
                End If
                dtrProduct("UpgradePremiumForSale") = udtProduct.pUpgradePremiumForSale

            End If
            Return dtrProduct
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True only when setting 6 exists and the invoice-copies text box holds a positive whole
    ''' number. Without the setting, Copy becomes 0. Text that CInt can't convert is caught and
    ''' gives False.
    ''' </summary>
    Private Function IsInvoicePrint() As Boolean
        Dim Copy As Integer
        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                Copy = CInt(txtNoOfInvoice.Text)
            Else
                Copy = Nothing

            End If
            If Copy > 0 Then
                IsInvoicePrint = True
            Else
                IsInvoicePrint = False
            End If
        Catch
            IsInvoicePrint = False
        End Try
    End Function

    ''' <summary>
    ''' Same test against setting 7 and the cash-back voucher box, plus a further condition: at
    ''' least one component row must have CashBack above 0. For example, 2 copies but no cash-back
    ''' items gives False.
    ''' </summary>
    Private Function IsCashBackPrint() As Boolean

        Dim Copy As Integer

        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                Copy = CInt(txtNoOfCashBackVoucher.Text)
            Else
                Copy = Nothing
            End If

            If Copy > 0 Then

                If dtConnectionComponent.Select("CashBack>0").Length > 0 Then

                    IsCashBackPrint = True
                Else
                    IsCashBackPrint = False
                End If

            Else
                IsCashBackPrint = False
            End If
        Catch
            IsCashBackPrint = False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the quick-links grid from scratch. Clearing the columns first keeps a repeat call
    ''' from doubling them, and with AutoGenerateColumns off, binding shows only the three columns
    ''' defined here.
    ''' </summary>
    Private Sub CreateQuickLinksGridColumnStyle()

        Try

            dgvQuickLinks.Columns.Clear()

            dgvQuickLinks.AllowUserToAddRows = False
            dgvQuickLinks.AutoGenerateColumns = False

            dgvQuickLinks.EnableHeadersVisualStyles = False
            dgvQuickLinks.RowHeadersVisible = False
            dgvQuickLinks.ColumnHeadersVisible = False
            dgvQuickLinks.MultiSelect = False
            dgvQuickLinks.BorderStyle = BorderStyle.None
            dgvQuickLinks.CellBorderStyle = DataGridViewCellBorderStyle.None
            ' The grid background and the cell background share one colour, and there are no
            ' borders or headers, so the rows blend into the panel.
            Dim clrSky As Color = Color.FromArgb(216, 234, 246)
            dgvQuickLinks.BackgroundColor = clrSky
            Dim cellstyle As New DataGridViewCellStyle With {.Font = New Font("Tahoma", 15, GraphicsUnit.Pixel), .BackColor = clrSky}

            dgvQuickLinks.DefaultCellStyle = cellstyle
            dgvQuickLinks.RowTemplate.Height = 32
            dgvQuickLinks.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' ObjectID is added with width 0 and sits ahead of the icon and link-name columns.
            With dgvQuickLinks.Columns
                .Add(AddDataGridViewColumn("", "ObjectID", 0, DataGridViewContentAlignment.MiddleLeft, True, _
                                                  GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                  DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("", "QuicklinkIcon", 32, DataGridViewContentAlignment.MiddleLeft, True, _
                                                  GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", _
                                                  DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("", "QuicklinkName", 220, DataGridViewContentAlignment.MiddleLeft, True, _
                                                  GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", _
                                                  DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' The column layout is created before the data is bound, because with generated columns off
    ''' the binding needs columns already in place to show anything.
    ''' </summary>
    Private Sub SetHotDealsOnLoad()
        Try
            Call CreateDealsGridColumnStyle()
            Call BindHotDeals()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same order as the hot deals: the quick-links columns are created, then the
    ''' quick-links data is bound.
    ''' </summary>
    Private Sub SetQuickLinksOnLoad()
        Try
            Call CreateQuickLinksGridColumnStyle()
            Call BindQuickLinks()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


#End Region
#End Region


#Region "Variable"
    '*****************Prepay*************//



    '****************Prepay customer added on Customer Search screen****************

#End Region

End Class
