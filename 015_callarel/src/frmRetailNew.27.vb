' Lets an edited sale-line price be shown, have its VAT worked out, and be saved as a permanent
' price, and also prints the insurance application and lists connections for consumer cashback.
' UpdatePriceSetup is the entry point for saving a price. It takes one of two branches depending
' on IsConnected: a single product price, or a handset-plus-tariff bundle price. In either branch
' it asks the user, checks right 1013, loads the server's price rows and passes the newest one to
' the matching SaveProductPriceChanges method. That method asks CheckNewEffectiveDate* whether to
' overwrite the currently effective row or add a new one. These steps share the form fields
' dPrice, miPriceTypeID, iEditPersonID and mdIniPrice, and Option Compare Text makes string
' comparisons in the file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.PDFGenarator
Imports calritro.cardtransaction
Imports System.Drawing.Printing
Imports BarTender
Imports System.Management
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Class level variables"
#End Region

#Region "Controls"
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Fills the edit boxes with price, discount and kit-fund discount, each multiplied by
    ''' mdExchangeRate and rounded to two places with halves going away from zero. The VAT-inclusive
    ''' fields are used when chkVat is ticked and the net fields otherwise. The currency symbols are
    ''' replaced only when mbDisplayInFC is set; otherwise the boxes keep whatever symbol they
    ''' already had.
    ''' </summary>
    Private Sub DisplayPriceFigures()
        Try
            If mbDisplayInFC Then
                Me.txtEditPrice.Symbol = Me.mStrExchangeCurrencySymbol & " "
                Me.txtEditDiscount.Symbol = Me.mStrExchangeCurrencySymbol & " "
                Me.txtEditTotal.Symbol = Me.mStrExchangeCurrencySymbol & " "
                Me.txtPriceKitfundDiscount.Symbol = Me.mStrExchangeCurrencySymbol & " "
            End If
            If chkVat.Checked Then
                ' Worked example: dPriceWithVAT 12.345 at rate 1 rounds to 12.35 under
                ' AwayFromZero, where banker's rounding would give 12.34; the "#0.00" format then
                ' keeps both decimals, so 5 shows as "5.00".
                Me.txtEditPrice.Text = Format(Math.Round(Me.dPriceWithVAT * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                Me.txtEditDiscount.Text = Format(Math.Round(Me.dDiscountWithVAT * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                txtPriceKitfundDiscount.Text = Format(Math.Round(Me.dLineKitfundDiscountWithVAT * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                Me.txtEditQty.Text = Me.iQty
            Else
                Me.txtEditPrice.Text = Format(Math.Round(Me.dPrice * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                Me.txtEditDiscount.Text = Format(Math.Round(Me.dDiscount * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                txtPriceKitfundDiscount.Text = Format(Math.Round(Me.dLineKitfundDiscount * Me.mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
                Me.txtEditQty.Text = Me.iQty
            End If

            ' dMRC is rounded but not multiplied by mdExchangeRate, so this box stays in
            ' base-currency terms even when the other boxes show a foreign currency.
            Me.txtMRC.Text = Format((Math.Round(dMRC, 2, MidpointRounding.AwayFromZero)), "#0.00")
            ' Called last, after every price, discount and quantity box has been set.
            Me.CalculateEditTotal()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Stores the unit VAT in dVAT. The discount passed to GetUnitVAT is the line discount plus the
    ''' kit-fund discount, and the restocking fee goes with it, so changing either discount changes
    ''' dVAT.
    ''' </summary>
    Private Function CalculateVATAmount() As Decimal
        Try
            dVAT = GetUnitVAT(dPrice, dTaxRate, dDiscount + dLineKitfundDiscount, Me.dRestockingFee)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Offers to make the current line price permanent. When not connected it saves the product's
    ''' own price for miPriceTypeID. When connected it saves a handset/tariff bundle price, and only
    ''' if this line is a handset (product type 1) that belongs to a connection holding a tariff
    ''' (type 2). Refusing the prompt, being a net dealer or lacking user right 1013 each leave the
    ''' method without saving.
    ''' </summary>
    Private Sub UpdatePriceSetup()
        Try
            Dim drProductPriceCountry As DataRow
            Dim drProdPriceCount() As DataRow
            Dim dsProdPriceCount As DataSet
            Dim iRes As Integer
            Dim iHandsetID As Integer = 0
            Dim iTariffID As Integer = 0
            Dim intProductTypeID As Integer
            Dim dtProduct As DataTable
            Dim strPassword As String
            Dim strToSendLocal As String
            Dim drProductTariffFound() As DataRow

            'Ebusiness price change
            dtProduct = cSession.dsCache.Tables("tblProduct")
            drProductTariffFound = dtProduct.Select("ProductID =" & iProductID)
            ' Indexing (0) requires the product to be present in the cached tblProduct; a missing
            ' row raises an index error here, before any prompt is shown.
            intProductTypeID = dtProduct.Select("ProductID=" & iProductID)(0)("ProductTYpeID")
            Dim dt As DataTable
            dt = cSession.EBusinessProcessList.Tables("tblEbusinessProcess")
            ' E-business process 16 must have a row in the session list, otherwise these lookups
            ' fail the same way.
            strPassword = dt.Select("EBusinessProcessID=16")(0)("Password")
            strToSendLocal = dt.Select("EBusinessProcessID=16")(0)("AddressToSend")
            If Not Me.IsConnected Then
                If TypeOf Me.CalritroOwner Is frmSaleBase AndAlso CType(Me.CalritroOwner, frmSaleBase).isNetDealer Then
                    ' 7 is the value MsgBoxResult.No carries, so net dealers, and voucher products
                    ' (type 20 when IsVoucherMeAllowed), are handled exactly as if the user had
                    ' answered No.
                    iRes = 7
                ElseIf IsVoucherMeAllowed AndAlso intProductTypeID = 20 Then
                    iRes = 7
                Else
                    iRes = mCommon.MsgBox("Do you want to update price changes permanently?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                End If
                If iRes = 7 Then
                    Exit Sub
                End If
                ' When the rights check passes, an employee validated during the check
                ' (ValidatedEmployeeID > 0) is recorded as the editor; otherwise the logged-in
                ' employee is. This iEditPersonID is what gets written to UpdatedEmployeeID.
                If frmUserRightsValidate.VerifyUserRight(1013, 2, miEmployeeID, True) Then
                    If cSession.ValidatedEmployeeID > 0 Then
                        iEditPersonID = cSession.ValidatedEmployeeID
                    Else
                        iEditPersonID = miEmployeeID
                    End If
                Else
                    mCommon.MsgBox("You don't have rights to change price permanently.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                dsProdPriceCount = Common.oWS.ProductPriceCountryList(Me.iProductID, Me.miPriceTypeID, cSession.DealerCode)
                drProdPriceCount = dsProdPriceCount.Tables("tblProductPriceCountry").Select("ProductID=" & Me.iProductID.ToString)
                ' With no server row, a new one is added in the Added state. That state is what
                ' steers SaveProductPriceChangesStandalone onto its "save effective from now"
                ' path.
                If drProdPriceCount.Length = 0 Then
                    'insert new product into price
                    drProductPriceCountry = dsProdPriceCount.Tables("tblProductPriceCountry").NewRow
                    With drProductPriceCountry
                        .Item("ProductID") = Me.iProductID
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("PriceTypeID") = Me.miPriceTypeID
                        .Item("sellingPrice") = Me.dPrice
                        .Item("UpdatedEmployeeID") = Me.iEditPersonID
                    End With
                    dsProdPriceCount.Tables("tblProductPriceCountry").Rows.Add(drProductPriceCountry)
                    Me.mdIniPrice = Me.dPrice
                Else
                    'find latest effective date row
                    Dim dtLatestEffectiveDate As Date
                    ' Picks the row with the latest EffectiveDate. Because the test is a strict >,
                    ' ties keep the earlier row: with rows dated day 1, day 5 and day 5, the first
                    ' day-5 row wins.
                    dtLatestEffectiveDate = CDate(drProdPriceCount(0)("EffectiveDate"))
                    drProductPriceCountry = drProdPriceCount(0)
                    Dim drTemp As DataRow
                    For Each drTemp In drProdPriceCount
                        If drTemp("EffectiveDate") > dtLatestEffectiveDate Then
                            drProductPriceCountry = drTemp
                            dtLatestEffectiveDate = CDate(drTemp("EffectiveDate"))
                        End If
                    Next drTemp
                End If
                'save (adding )incontext
                Call SaveProductPriceChangesStandalone(dsProdPriceCount, drProductPriceCountry)
            Else
                Dim drProd As DataRow
                ' Only a product of type 1 counts as a handset; for any other type iHandsetID
                ' stays 0 and nothing is saved.
                For Each drProd In dtProduct.Select("ProductID =" & iProductID)
                    If drProd("ProductTypeID") = 1 Then
                        iHandsetID = iProductID
                    End If
                Next
                If iHandsetID = 0 Then
                    Exit Sub
                End If

                Dim drSRow() As DataRow
                ' Finds the connection that owns this sale order detail, then reloads every
                ' component of that connection so its tariff can be located.
                drSRow = tblConnComponent.Select("SaleOrderDetailID=" & iSaleOrderDetailID)
                If drSRow.Length <= 0 Then
                    Exit Sub
                End If
                Dim iConnectionID As Integer = drSRow(0)("ConnectionID")
                drSRow = tblConnComponent.Select("ConnectionID=" & iConnectionID)
                If drSRow.Length <= 0 Then
                    Exit Sub
                End If
                Dim drComp As DataRow
                For Each drComp In drSRow
                    Dim iComponentProductID As Integer = drComp("ProductID")
                    For Each drProd In dtProduct.Select("ProductID =" & iComponentProductID)
                        If drProd("ProductTypeID") = 2 Then
                            iTariffID = iComponentProductID
                            If TypeOf Me.CalritroOwner Is frmSaleBase AndAlso CType(Me.CalritroOwner, frmSaleBase).isNetDealer Then
                                iRes = 7
                            Else
                                ' The prompt is shown only when bPriceChanged is set. Otherwise
                                ' iRes keeps its earlier value (0 when nothing assigned it), which
                                ' is not 7, so the save goes ahead without asking.
                                If Me.bPriceChanged Then
                                    iRes = mCommon.MsgBox("Do you want to update price changes permanently?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                                End If
                            End If
                            If iRes = 7 Then
                                Exit Sub
                            End If
                            If frmUserRightsValidate.VerifyUserRight(1013, 2, miEmployeeID, True) Then
                                If cSession.ValidatedEmployeeID > 0 Then
                                    iEditPersonID = cSession.ValidatedEmployeeID
                                Else
                                    iEditPersonID = miEmployeeID
                                End If
                            Else
                                mCommon.MsgBox("You don't have rights to change price permanently.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                            dsProdPriceCount = Common.oWS.HandSetTariffPriceCountryList(iHandsetID, iTariffID, Date.Now, 1, 0, Me.miPriceTypeID, cSession.DealerCode)
                            drProdPriceCount = dsProdPriceCount.Tables("tblHandsetTariffPriceCountry").Select("HandsetID=" & iHandsetID.ToString & " AND TariffID=" & iTariffID.ToString)

                            ' Follows the same add-or-pick-latest rule as the standalone branch,
                            ' but keyed on the HandsetID and TariffID pair and writing to Price
                            ' and ChannelID.
                            If drProdPriceCount.Length = 0 Then
                                'insert new product into price
                                drProductPriceCountry = dsProdPriceCount.Tables("tblHandsetTariffPriceCountry").NewRow
                                With drProductPriceCountry
                                    .Item("HandSetID") = iHandsetID
                                    .Item("TariffID") = iTariffID
                                    .Item("CountryID") = cSession.LogedInCountryID
                                    .Item("Price") = Me.dPrice
                                    .Item("ChannelID") = Me.miPriceTypeID
                                    .Item("UpdatedEmployeeID") = Me.iEditPersonID
                                End With
                                dsProdPriceCount.Tables("tblHandsetTariffPriceCountry").Rows.Add(drProductPriceCountry)
                                Me.mdIniPrice = Me.dPrice
                            Else
                                'find latest effective date row
                                Dim dtLatestEffectiveDate As Date
                                dtLatestEffectiveDate = CDate(drProdPriceCount(0)("EffectiveDate"))
                                drProductPriceCountry = drProdPriceCount(0)
                                Dim drTemp As DataRow
                                For Each drTemp In drProdPriceCount
                                    If drTemp("EffectiveDate") > dtLatestEffectiveDate Then
                                        drProductPriceCountry = drTemp
                                        dtLatestEffectiveDate = CDate(drTemp("EffectiveDate"))
                                    End If
                                Next drTemp
                            End If
                            'save (adding )incontext
                            Call SaveProductPriceChangesHandsetTariff(dsProdPriceCount, drProductPriceCountry, iHandsetID, iTariffID)
                        End If
                    Next
                    ' Stops scanning components once a tariff has been handled, so at most one
                    ' tariff component drives the save.
                    If iTariffID > 0 Then
                        Exit For
                    End If
                Next
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only mdrEffectedRow's RowState is read. For a new row, GetChanges sends just the added row.
    ''' For an existing row, the server is asked for the currently effective row: if one exists and
    ''' its SellingPrice differs from dPrice it is overwritten; if it matches, nothing is sent and
    ''' mdIniPrice is left alone; if none exists, a fresh row is added and saved effective from now.
    ''' </summary>
    Private Sub SaveProductPriceChangesStandalone(ByRef mdsProductPrice As DataSet, ByRef mdrEffectedRow As DataRow)
        Try
            If mdrEffectedRow.RowState = DataRowState.Added Then
                'new product
                Common.oWS.ProductPriceCountrySaveEffectiveFromNow(mdsProductPrice.GetChanges, cSession.DealerCode)
            Else
                'modify existing product
                'check for price change in current effective date

                Dim dsNew As DataSet
                Dim drNew As DataRow
                dsNew = CheckNewEffectiveDateStandalone(iProductID)

                If dsNew.Tables("tblProductPriceCountry").Rows.Count > 0 Then

                    ' Example: dPrice 9.99 against a server SellingPrice of 9.99 skips the save
                    ' entirely, whereas 10.49 against 9.99 rewrites the row and the editor.
                    If Me.dPrice <> dsNew.Tables("tblProductPriceCountry").Rows(0).Item("SellingPrice") Then
                        dsNew.Tables("tblProductPriceCountry").Rows(0).Item("SellingPrice") = Me.dPrice
                        dsNew.Tables("tblProductPriceCountry").Rows(0).Item("UpdatedEmployeeID") = Me.iEditPersonID
                        Common.oWS.ProductPriceCountrySave(dsNew.GetChanges, cSession.DealerCode)
                        Me.mdIniPrice = Me.dPrice
                    End If
                Else
                    'save new
                    drNew = mdsProductPrice.Tables("tblProductPriceCountry").NewRow
                    With drNew
                        .Item("ProductID") = Me.iProductID
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("PriceTypeID") = Me.miPriceTypeID
                        .Item("sellingPrice") = Me.dPrice
                        .Item("UpdatedEmployeeID") = Me.iEditPersonID
                    End With
                    mdsProductPrice.Tables("tblProductPriceCountry").Rows.Add(drNew)
                    Common.oWS.ProductPriceCountrySaveEffectiveFromNow(mdsProductPrice.GetChanges, cSession.DealerCode)
                    Me.mdIniPrice = Me.dPrice
                End If
            End If
            ' Reached on every path that does not throw, including the no-change case, so the
            ' session cache always ends up holding dPrice.
            Call UpdateLocalProductPrice(iProductID, Me.dPrice)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Asks the server which product price row is effective now for the current price type; the
    ''' caller treats an empty tblProductPriceCountry as "no current row".
    ''' </summary>
    Private Function CheckNewEffectiveDateStandalone(ByVal iProductID As Integer) As DataSet
        Try
            Return Common.oWS.ProductPriceCheckEffectiveDateServer(iProductID, Me.miPriceTypeID, cSession.DealerCode)
        Catch ex As System.Exception
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Handset/tariff counterpart of the check above; an empty tblHandsetTariffPriceCountry tells
    ''' the caller to add a new row.
    ''' </summary>
    Private Function CheckNewEffectiveDateHandsetTariff(ByVal iHandsetID As Integer, ByVal iTariffID As Integer) As DataSet
        Try
            Return Common.oWS.HandSetTariffPriceCheckEffectiveDateServer(iHandsetID, iTariffID, Me.miPriceTypeID, cSession.DealerCode)
        Catch ex As System.Exception
            Throw (ex)
        End Try
    End Function


    ''' <summary>
    ''' Follows the same three-way rule as SaveProductPriceChangesStandalone, but uses the
    ''' handset/tariff table and its Price column, and does not touch the local product cache
    ''' afterwards.
    ''' </summary>
    Private Sub SaveProductPriceChangesHandsetTariff(ByRef mdsHandsetTariffPrice As DataSet, ByRef mdrEffectedRow As DataRow, ByVal mintHandsetID As Integer, ByVal mintTariffID As Integer)
        Try
            If mdrEffectedRow.RowState = DataRowState.Added Then
                'new product
                Common.oWS.HandSetTariffPriceSaveEffectiveFromNow(mdsHandsetTariffPrice.GetChanges, cSession.DealerCode)
            Else
                'modify existing product
                'check for price change in current effective date
                Dim dsNew As DataSet
                Dim drNew As DataRow
                dsNew = CheckNewEffectiveDateHandsetTariff(mintHandsetID, mintTariffID)

                If dsNew.Tables("tblHandsetTariffPriceCountry").Rows.Count > 0 Then
                    If Me.dPrice <> dsNew.Tables("tblHandsetTariffPriceCountry").Rows(0).Item("Price") Then
                        dsNew.Tables("tblHandsetTariffPriceCountry").Rows(0).Item("Price") = Me.dPrice
                        dsNew.Tables("tblHandsetTariffPriceCountry").Rows(0).Item("UpdatedEmployeeID") = Me.iEditPersonID

                        Common.oWS.HandSetTariffPriceSave(dsNew.GetChanges, cSession.DealerCode)
                        Me.mdIniPrice = Me.dPrice
                    End If
                Else
                    'save new
                    drNew = mdsHandsetTariffPrice.Tables("tblHandsetTariffPriceCountry").NewRow
                    With drNew
                        .Item("HandSetID") = mintHandsetID
                        .Item("TariffID") = mintTariffID
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("Price") = Me.dPrice
                        .Item("UpdatedEmployeeID") = Me.iEditPersonID
                    End With
                    mdsHandsetTariffPrice.Tables("tblHandsetTariffPriceCountry").Rows.Add(drNew)
                    Common.oWS.HandSetTariffPriceSaveEffectiveFromNow(mdsHandsetTariffPrice.GetChanges, cSession.DealerCode)
                    Me.mdIniPrice = Me.dPrice
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes the new price into the session cache. In tblProduct, SellingPrice is always set and
    ''' RetailPrice only for the consumer price type. In tblProductPrice the column depends on the
    ''' price type: 1 is retail, 2 is dealer standard and 3 is dealer special; any other type leaves
    ''' that table unchanged.
    ''' </summary>
    Private Sub UpdateLocalProductPrice(ByVal intProductID As Integer, ByVal decPrice As Decimal)
        Try
            Dim dtProduct As DataTable
            Dim drProduct As DataRow
            Dim drProductPrice As DataRow
            dtProduct = cSession.dsCache.Tables("tblProduct")
            For Each drProduct In dtProduct.Select("ProductID =" & intProductID)
                If miPriceTypeID = mCommon.PriceType.Consumer Then
                    drProduct("RetailPrice") = decPrice
                End If
                drProduct("SellingPrice") = decPrice
            Next
            ' AcceptChanges makes these edits count as the rows' original values, so a later
            ' GetChanges on the cache will not pick them up as pending changes.
            dtProduct.AcceptChanges()
            For Each drProductPrice In cSession.dsCache.Tables("tblProductPrice").Select("ProductID =" & intProductID)
                Select Case miPriceTypeID
                    Case 1
                        drProductPrice("RetailPrice") = decPrice
                    Case 3
                        drProductPrice("DealerSpecialPrice") = decPrice
                    Case 2
                        drProductPrice("DealerStandardPrice") = decPrice
                End Select
            Next
            cSession.dsCache.Tables("tblProductPrice").AcceptChanges()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "Printing"
    ''' <summary>
    ''' Prints the insurance application for one sale order on the report printer at A4. It returns
    ''' without printing when the server sends no rows.
    ''' </summary>
    Private Sub PrintInsuranceApplication(ByVal SaleOrderID As Integer)
        Dim frmReportViewer As New frmReportViewer
        Dim rptInsuranceApplication As New Calritro.Reports.rptInsuranceApplication
        Dim dsTemp As DataSet
        Dim strCompanyName As String
        Dim strComapnyRegNumber As String
        Dim strCompanyVatRegistrationNo As String
        Dim drCD As DataRow
        Dim iNoOfCopy As Integer
        Try

            dsTemp = GetInsurancePrintData(SaleOrderID)
            If dsTemp Is Nothing OrElse dsTemp.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            Call GetComapnyDetails(strCompanyName, strComapnyRegNumber, strCompanyVatRegistrationNo)
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8").Length > 0 Then
                ' When system setting 8 exists, the copy count comes from txtNoOfInsuranceApp, and
                ' its text must convert to an integer or an exception is raised.
                iNoOfCopy = txtNoOfInsuranceApp.Text
            Else
                iNoOfCopy = 1
            End If
            ' A count of 0 is raised to 1, so at least one copy is always printed.
            If iNoOfCopy = 0 Then iNoOfCopy = 1

            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                drCD = cSession.CompanyData.Tables(0).Rows(0)
                strComapnyRegNumber = IIf(IsDBNull(drCD("CompanyRegNumber")), "", drCD("CompanyRegNumber"))
                ' When the site is treated as the company, the site's VAT registration number
                ' replaces the company's.
                If mCommon.ConsiderSiteAsCompany() Then
                    strCompanyVatRegistrationNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strCompanyVatRegistrationNo = IIf(IsDBNull(drCD("VatRegNumber")), "", drCD("VatRegNumber"))
                End If
            Else
                strComapnyRegNumber = ""
                strCompanyVatRegistrationNo = ""
            End If

            Dim paramFields(3) As CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(0).Value = SaleOrderID
            paramFields(1).Value = cSession.LogedInSiteName
            paramFields(2).Value = cSession.CurrencySymbol
            rptInsuranceApplication.SetDataSource(dsTemp.Tables(0))
            rptInsuranceApplication.ParameterFields("@SaleOrderID").CurrentValues.Add(paramFields(0))
            rptInsuranceApplication.ParameterFields("SiteName").CurrentValues.Add(paramFields(1))
            rptInsuranceApplication.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(2))
            rptInsuranceApplication.PrintOptions.PrinterName = cSession.ReportPrinter
            rptInsuranceApplication.PrintOptions.PaperSize = CType(Printing.PaperKind.A4, CrystalDecisions.Shared.PaperSize)
            ' Arguments are copies, collated, and a start/end page of 0, which prints every page.
            rptInsuranceApplication.PrintToPrinter(iNoOfCopy, True, 0, 0)

        Catch ex As Exception
            Throw ex
        Finally
            ' The Finally block runs on the early Exit Sub above as well, so the report is always
            ' closed and disposed.
            rptInsuranceApplication.Close()
            rptInsuranceApplication.Dispose()
        End Try
    End Sub
    Private Function GetInsurancePrintData(ByVal SaleOrderID As Integer) As DataSet
        Try
            Return Common.oWS.InsuranceApplicationPrintSelect(SaleOrderID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
#Region "Consumer cashback"

    ''' <summary>
    ''' Rebuilds dtAllConnections and clears bConsumerReturnCB. With iProductIDCB = 0, every current
    ''' connection is listed under its main tariff's name from dtSaleOrderDetail, and that lookup
    ''' fails if the tariff is missing there. Otherwise only connections that contain the cashback
    ''' product are listed, named from the sale order, or else from the cached product Name.
    ''' </summary>
    Private Sub ConnectionList()
        Try
            Dim drAll As DataRow
            Dim drowTemp As DataRow
            bConsumerReturnCB = False
            CreateAllConnectionsDatatable()
            Dim RowNr As Integer


            ' CurrentRows leaves out deleted connections.
            For Each dr As DataRow In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If iProductIDCB = 0 Then
                    drAll = dtAllConnections.NewRow
                    drAll("ConnectionID") = dr("ConnectionID")
                    drAll("Connection") = dtSaleOrderDetail.Select("ProductID=" & dr("MainTariffID"))(0)("ProductName")
                    drAll("PhoneNo") = dr("PhoneNumber")
                    drAll("ConnectionDefinitionID") = dr("ConnectionDefinitionID")
                    dtAllConnections.Rows.Add(drAll)
                Else
                    For Each drowTemp In dtConnectionComponent.Select("ConnectionID=" & dr("ConnectionID"))
                        If drowTemp("ProductID") = iProductIDCB Then
                            drAll = dtAllConnections.NewRow
                            drAll("ConnectionID") = dr("ConnectionID")
                            If dtSaleOrderDetail.Select("ProductID=" & dr("MainTariffID")).Length > 0 Then
                                drAll("Connection") = dtSaleOrderDetail.Select("ProductID=" & dr("MainTariffID"))(0)("ProductName")
                            Else
                                drAll("Connection") = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & dr("MainTariffID"))(0)("Name")
                            End If

                            drAll("PhoneNo") = dr("PhoneNumber")
                            drAll("ConnectionDefinitionID") = dr("ConnectionDefinitionID")
                            dtAllConnections.Rows.Add(drAll)
                            ' Leaves after the first matching component, so a connection is listed
                            ' once even if the product appears in it more than once.
                            Exit For
                        End If
                    Next
                End If
            Next
            ' The view is made read-only so the bound grid cannot add or edit connections.
            With dtAllConnections.DefaultView
                .AllowNew = False
                .AllowEdit = False
            End With
            RowNr = dtAllConnections.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' When exactly one connection is listed it is selected automatically through the
            ' CurrencyManager, and cashback is initialised straight away if a product is set.
            If RowNr = 1 Then
                Dim cmTemp As CurrencyManager
                cmTemp = BindingContext.Item(dtAllConnections)
                iConnectionIDCB = cmTemp.Current("ConnectionID")
                If iProductIDCB > 0 AndAlso dtAllConnections.Rows.Count > 0 Then InitializeCashBack()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

End Class
