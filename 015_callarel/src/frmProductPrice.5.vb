' Stages product selling prices, average costs, supplier links, cashback, kit-fund amounts and
' supplier costs as rows in form-level DataSets, then pushes each DataSet's pending changes to the
' web service along with the session dealer code. Each staging method looks for an existing row by
' key with DataTable.Select. If it finds one, it updates that row in place; if not, it adds a new
' row. It also stamps the acting employee, preferring the validated employee ID over the logged-in
' one. A matching flush method then sends only GetChanges. Supplier-cost staging first flushes
' supplier rows and may create the supplier link on the server, because a cost row needs a
' ProductSupplierID. Margin and gross-profit helpers derive figures from the same price
' components.
Imports Calritro.Reports
Imports System.Data.SqlClient
Partial Public Class frmProductPrice
    Inherits frmBase

#Region "Calculate Sub"

    ''' <summary>
    ''' Gross profit is income (selling price plus commission) minus deductions (cashback, average
    ''' cost and kit fund), rounded to two decimals. For example, 100 + 5 - (3 + 80 + 2) gives
    ''' 20.00.
    ''' </summary>
    Private Function CalculateGP(ByVal dSellingPrice As Decimal, ByVal dCommission As Decimal, ByVal dCashBack As Decimal, ByVal dAvgCost As Decimal, Optional ByVal dKitFund As Decimal = 0) As Decimal
        Try
            Return Math.Round((dSellingPrice + dCommission) - (dCashBack + dAvgCost + dKitFund), 2)
        Catch ex As Exception
            ' Errors are reported in a message box rather than rethrown. Most methods below follow
            ' the same pattern.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns margin as a percentage of income: (price + commission - cashback - avgcost -
    ''' kitfund) * 100 / (price + commission), rounded to two places. For example, price 100,
    ''' commission 0, cashback 5, cost 75 and kit fund 0 give 20 * 100 / 100, which is "20%".
    ''' </summary>
    Public Function CalculateMargin(ByVal price As Decimal, ByVal Commission As Decimal, ByVal CashBack As Decimal, ByVal AvgCost As Decimal, Optional ByVal KitFund As Decimal = 0) As String
        ' Each argument is turned into text and parsed back with Val. Val reads a leading number
        ' and yields 0 for text it cannot read.
        Dim _Price As Decimal = Val(price & "")
        Dim _Commission As Decimal = Val(Commission & "")
        Dim _CashBack As Decimal = Val(CashBack & "")
        Dim _AvgCost As Decimal = Val(AvgCost & "")
        Dim _KitFund As Decimal = Val(KitFund & "")
        ' Zero income returns "0%" so the division below never divides by zero.
        If _Price + _Commission = 0 Then Return "0%"
        Dim dMargin As Decimal = _Price + _Commission - _CashBack - _AvgCost - _KitFund
        Return Math.Round(dMargin * 100 / (_Price + _Commission), 2).ToString & "%"
    End Function

    ''' <summary>
    ''' Fetches cashback payment-term details for the logged-in country, the category selected in
    ''' cmbProductCategpry and the session dealer code.
    ''' </summary>
    Private Sub LoadCashBack()
        Try

            Dim iCountryID As Integer = Calritro.View.Common.cSession.LogedInCountryID
            Dim dsCashBack As DataSet = Calritro.View.Common.Common.oWS.ProductCategoryCashBackPaymentTermDetailsList(iCountryID, Me.cmbProductCategpry.SelectedValue, Calritro.View.Common.cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Product Price Save"

    ''' <summary>
    ''' Stages one selling price for a product and price type at the effective date in
    ''' tblProductPriceCountry. Nothing reaches the server until SaveProductPriceChanges runs.
    ''' </summary>
    Private Sub SavePrice(ByVal iProductID As Integer, ByVal iPriceTypeID As Integer, ByVal dPrice As Decimal, ByVal dVatRate As Decimal)
        Try
            Dim dEffectiveDate As Date
            ' The first view-price option means prices take effect today; any other option uses
            ' the date picker.
            If cmbViewPrice.SelectedIndex = 0 Then
                ' Formatting to dd/MMM/yyyy and assigning the text back to a Date drops any time
                ' of day, so the value names a whole day.
                dEffectiveDate = Format(Date.Today, "dd/MMM/yyyy")
            Else
                dEffectiveDate = Format(dtpDate.Value, "dd/MMM/yyyy")
            End If
            Dim iEmployeeID As Integer
            ' A validated employee ID, when positive, takes precedence over the logged-in employee
            ' for the audit column.
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            ' The filter keys on product, price type and effective date text. Because an existing
            ' match is updated in place, repeated edits for the same day keep a single staged row.
            Dim drEach() As DataRow = mdsProductPriceUpdate.Tables("tblProductPriceCountry").Select("ProductID=" & iProductID.ToString & " and  PriceTypeID = " & iPriceTypeID.ToString & " and EffectiveDate = '" & Format(dEffectiveDate, "dd/MMM/yyyy") & "'")
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductPriceUpdate.Tables("tblProductPriceCountry").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("PriceTypeID") = iPriceTypeID
                    ' When prices are entered including VAT, the stored selling price is the net
                    ' value, price * 100 / (100 + rate). For example, 120 at a rate of 20 gives
                    ' 100.
                    .Item("sellingPrice") = IIf(chkIncVat.Checked, (dPrice * 100) / (100 + dVatRate), dPrice)
                    .Item("EffectiveDate") = Format(dEffectiveDate, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductPriceUpdate.Tables("tblProductPriceCountry").Rows.Add(dr)
            Else
                ' Every matching row gets the same price and employee; key columns are left as
                ' they are.
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        .Item("sellingPrice") = IIf(chkIncVat.Checked, (dPrice * 100) / (100 + dVatRate), dPrice)
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends only added or modified price rows. GetChanges returns Nothing when there are none, so
    ''' no service call is made. Changes are not accepted here, so the rows stay pending after the
    ''' call.
    ''' </summary>
    Private Sub SaveProductPriceChanges()
        Try
            Dim dsChanges As DataSet = mdsProductPriceUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.ProductPriceCountrySave(dsChanges, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Average Price Save"

    ''' <summary>
    ''' Stages the average cost for a product. The filter uses ProductID alone, with no date or
    ''' country, so each product has one staged row and later values overwrite earlier ones.
    ''' </summary>
    Private Sub SaveAvgPrice(ByVal iProductID As Integer, ByVal dPrice As Decimal)
        Try
            Dim iEmployeeID As Integer
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            Dim drEach() As DataRow = mdsProductAvgCostUpdate.Tables("tblProductCountryAverageCost").Select("ProductID=" & iProductID.ToString)
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductAvgCostUpdate.Tables("tblProductCountryAverageCost").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("AverageCost") = dPrice
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductAvgCostUpdate.Tables("tblProductCountryAverageCost").Rows.Add(dr)
            Else
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        .Item("AverageCost") = dPrice
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes pending average-cost rows with the dealer code. The call is skipped when nothing has
    ''' changed.
    ''' </summary>
    Private Sub SaveProductAvgChangers()
        Try
            Dim dsChanges As DataSet = mdsProductAvgCostUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.ProductCountryAverageCostSave(dsChanges, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Suplier"

    ''' <summary>
    ''' Stages the link between a product and the supplier chosen in cmbSupplier for the logged-in
    ''' country. A blank or whitespace supplier code or ID leaves that column untouched, on new and
    ''' existing rows alike. The default-supplier flag is written in every case.
    ''' </summary>
    Private Sub SaveProductSupplier(ByVal iProductID As Integer, Optional ByVal supplierProductCode As String = "", Optional ByVal supplierProductId As String = "", Optional ByVal bDefaultSupplier As Boolean = False)
        Try
            Dim iEmployeeID As Integer
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            ' Product, selected supplier and country together identify one link, so a second call
            ' for the same trio updates rather than duplicates.
            Dim drEach() As DataRow = mdsProductSupplierUpdate.Tables("tblProductSupplier").Select("ProductID=" & iProductID.ToString & " and SupplierID = " & cmbSupplier.SelectedValue.ToString & " and CountryID = " & Calritro.View.Common.cSession.LogedInCountryID)
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductSupplierUpdate.Tables("tblProductSupplier").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("SupplierID") = cmbSupplier.SelectedValue
                    ' New links are created active.
                    .Item("bActive") = 1
                    If supplierProductCode.Trim.Length <> 0 Then .Item("SupplierProductCode") = supplierProductCode
                    If supplierProductId.Trim.Length <> 0 Then .Item("SupplierProductID") = supplierProductId
                    .Item("bDefaultSupplier") = bDefaultSupplier
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductSupplierUpdate.Tables("tblProductSupplier").Rows.Add(dr)
            Else
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        If supplierProductCode.Trim.Length <> 0 Then .Item("SupplierProductCode") = supplierProductCode
                        If supplierProductId.Trim.Length <> 0 Then .Item("SupplierProductID") = supplierProductId
                        .Item("bDefaultSupplier") = bDefaultSupplier
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other flush methods, this one accepts changes after the service call, so the same
    ''' supplier rows are not sent again on a later flush.
    ''' </summary>
    Private Sub SaveProductSupplerChangers()
        Try
            Dim dsChanges As DataSet = mdsProductSupplierUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.SaveProductSupplier(dsChanges, Calritro.View.Common.cSession.DealerCode)
                mdsProductSupplierUpdate.AcceptChanges()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "CashBack"

    ''' <summary>
    ''' Stages a cashback amount for the product, always under price type 1, for the logged-in
    ''' country and the effective date chosen as in SavePrice.
    ''' </summary>
    Private Sub SaveCashback(ByVal iProductID As Integer, ByVal dPrice As Decimal)
        Try
            Dim dEffectiveDate As Date
            If cmbViewPrice.SelectedIndex = 0 Then
                dEffectiveDate = Format(Date.Today, "dd/MMM/yyyy")
            Else
                dEffectiveDate = Format(dtpDate.Value, "dd/MMM/yyyy")
            End If
            Dim iEmployeeID As Integer
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            Dim drEach() As DataRow = mdsProductCashBackUpdate.Tables("tblProductCashBack").Select("ProductID=" & iProductID.ToString & " and PriceTypeID = 1 and CountryID = " & Calritro.View.Common.cSession.LogedInCountryID & " and EffectiveDate = '" & dEffectiveDate.ToString & "'")
            ' No match for the product, price type 1, country and date means a new row; otherwise
            ' every match receives the new Price and employee.
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductCashBackUpdate.Tables("tblProductCashBack").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("PriceTypeID") = 1
                    .Item("Price") = dPrice
                    .Item("EffectiveDate") = Format(dEffectiveDate, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductCashBackUpdate.Tables("tblProductCashBack").Rows.Add(dr)
            Else
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        .Item("Price") = dPrice
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes pending cashback rows through ProductCashBackSave. The call is skipped when
    ''' GetChanges returns Nothing.
    ''' </summary>
    Private Sub SaveProductCashBack()
        Try
            Dim dsChanges As DataSet = mdsProductCashBackUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.ProductCashBackSave(dsChanges, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "KitFund"

    ''' <summary>
    ''' Stages a kit-fund amount using the same pattern as cashback, against tblProductKitFund. It
    ''' keys on price type 1, the logged-in country and the effective date.
    ''' </summary>
    Private Sub SaveKitFund(ByVal iProductID As Integer, ByVal dPrice As Decimal)
        Try
            Dim dEffectiveDate As Date
            If cmbViewPrice.SelectedIndex = 0 Then
                dEffectiveDate = Format(Date.Today, "dd/MMM/yyyy")
            Else
                dEffectiveDate = Format(dtpDate.Value, "dd/MMM/yyyy")
            End If
            Dim iEmployeeID As Integer
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            Dim drEach() As DataRow = mdsProductKitFundUpdate.Tables("tblProductKitFund").Select("ProductID=" & iProductID.ToString & " and PriceTypeID = 1 and CountryID = " & Calritro.View.Common.cSession.LogedInCountryID & " and EffectiveDate = '" & dEffectiveDate.ToString & "'")
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductKitFundUpdate.Tables("tblProductKitFund").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("PriceTypeID") = 1
                    .Item("Price") = dPrice
                    .Item("EffectiveDate") = Format(dEffectiveDate, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductKitFundUpdate.Tables("tblProductKitFund").Rows.Add(dr)
            Else
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        .Item("Price") = dPrice
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes pending kit-fund rows through ProductKitFundSave, only when there are changes.
    ''' </summary>
    Private Sub SaveProductKitFund()
        Try
            Dim dsChanges As DataSet = mdsProductKitFundUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.ProductKitFundSave(dsChanges, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Cost Price"

    ''' <summary>
    ''' Stages a supplier cost for the product at the effective date. Cost rows are keyed by
    ''' ProductSupplierID, so the method resolves that ID in stages: it looks locally, then merges
    ''' the server list, and finally saves a new default, active link and reads it back.
    ''' </summary>
    Private Sub SaveProductCostPrice(ByVal iProductID As Integer, ByVal iPrice As Decimal)
        Try
            Dim dEffectiveDate As Date
            If cmbViewPrice.SelectedIndex = 0 Then
                dEffectiveDate = Format(Date.Today, "dd/MMM/yyyy")
            Else
                dEffectiveDate = Format(dtpDate.Value, "dd/MMM/yyyy")
            End If
            Dim iEmployeeID As Integer
            If Calritro.View.Common.cSession.ValidatedEmployeeID > 0 Then
                iEmployeeID = Calritro.View.Common.cSession.ValidatedEmployeeID
            Else
                iEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
            End If

            ' Flushing pending supplier rows first lets the server assign IDs to any staged link
            ' before it is looked up.
            SaveProductSupplerChangers()

            ' Only supplier rows with a nonzero ProductSupplierID qualify, since that ID becomes
            ' the key of the cost row.
            Dim drEachSupplier() As DataRow = mdsProductSupplierUpdate.Tables("tblProductSupplier").Select("ProductID=" & iProductID.ToString & " and SupplierID = " & cmbSupplier.SelectedValue.ToString & " and CountryID = " & Calritro.View.Common.cSession.LogedInCountryID & "  and ProductSupplierID <> 0")
            If drEachSupplier.Length = 0 Then
                ' Merging the server's list brings server-assigned IDs into the local DataSet, and
                ' the same filter then runs again.
                mdsProductSupplierUpdate.Merge(Calritro.View.Common.Common.oWS.ProductSupplierList(iProductID.ToString, Calritro.View.Common.cSession.DealerCode))
                drEachSupplier = mdsProductSupplierUpdate.Tables("tblProductSupplier").Select("ProductID=" & iProductID.ToString & " and SupplierID = " & cmbSupplier.SelectedValue.ToString & " and CountryID = " & Calritro.View.Common.cSession.LogedInCountryID & "  and ProductSupplierID <> 0")
            End If

            If drEachSupplier.Length = 0 Then
                Dim ds As New DataSet
                ' Clone copies the schema only, so dsSave carries just this one new link and the
                ' staged supplier edits are not sent a second time.
                Dim dsSave As DataSet = mdsProductSupplierUpdate.Clone
                Dim dr As DataRow = dsSave.Tables("tblProductSupplier").NewRow
                With dr
                    .Item("ProductID") = iProductID
                    .Item("SupplierID") = cmbSupplier.SelectedValue
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("SupplierProductCode") = ""
                    .Item("bDefaultSupplier") = 1
                    .Item("bActive") = 1
                End With
                dsSave.Tables("tblProductSupplier").Rows.Add(dr)
                Calritro.View.Common.Common.oWS.SaveProductSupplier(dsSave, Calritro.View.Common.cSession.DealerCode)
                ' The list is read again so the new link's server-assigned ProductSupplierID can
                ' be found. This lookup does not filter by country.
                ds = Calritro.View.Common.Common.oWS.ProductSupplierList(iProductID.ToString, Calritro.View.Common.cSession.DealerCode)
                drEachSupplier = ds.Tables("tblProductSupplier").Select("ProductID =" & iProductID & " AND SupplierID = " & cmbSupplier.SelectedValue & "  and ProductSupplierID <> 0")
            End If
            Dim drEach() As DataRow = Nothing
            ' The cost row is keyed on the first matching supplier link plus the effective date.
            If drEachSupplier.Length <> 0 Then drEach = mdsProductSupplierCostUpdate.Tables("tblProductSupplierCost").Select("ProductSupplierID=" & drEachSupplier(0).Item("ProductSupplierID") & " and EffectiveDate = '" & dEffectiveDate.ToString & "'")
            If drEach.Length = 0 Then
                Dim dr As DataRow = mdsProductSupplierCostUpdate.Tables("tblProductSupplierCost").NewRow
                With dr
                    .Item("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                    .Item("ProductSupplierID") = drEachSupplier(0).Item("ProductSupplierID")
                    ' The cost is stored as given; the VAT adjustment applied to selling prices is
                    ' not used here.
                    .Item("Cost") = iPrice
                    .Item("EffectiveDate") = Format(dEffectiveDate, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = iEmployeeID
                End With
                mdsProductSupplierCostUpdate.Tables("tblProductSupplierCost").Rows.Add(dr)
            Else
                For i As Integer = 0 To drEach.Length - 1
                    With drEach(i)
                        .Item("Cost") = iPrice
                        .Item("UpdatedEmployeeID") = iEmployeeID
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sends pending product changes through ProductActiveUpdate and reports success or failure
    ''' from its Boolean result. No message appears when there is nothing to send.
    ''' </summary>
    Private Sub SaveProduct()
        Try
            Dim dsChanges As DataSet = mProduct.GetChanges
            If dsChanges Is Nothing = False Then
                If Calritro.View.Common.Common.oWS.ProductActiveUpdate(dsChanges, Calritro.View.Common.cSession.DealerCode) = True Then
                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                Else
                    mCommon.MsgBox("Not saved.", MsgBoxStyle.Exclamation, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This parameterless overload flushes the supplier-cost rows staged by the two-argument
    ''' SaveProductCostPrice, only when GetChanges finds some.
    ''' </summary>
    Private Sub SaveProductCostPrice()
        Try
            Dim dsChanges As DataSet = mdsProductSupplierCostUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Calritro.View.Common.Common.oWS.ProductSupplierCostSave(dsChanges, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
