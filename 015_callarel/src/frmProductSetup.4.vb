' Fills the product setup form from web-service data held in `Common.oWS`. `LoadLookUPs` binds the
' combo boxes to lookup tables and keeps the two account-code tables in form fields; several lists
' get an "N/A" row with value 0 at index 0. `DisplayProduct` then fetches one product and copies
' its columns into the controls, resolving account codes to names through those stored tables, so
' `LoadLookUPs` has to run first. `CheckManufacturer` selects the manufacturer named NA when one
' exists. Option Compare Text makes the string `=` tests below, such as `"NA"` and `""`,
' case-insensitive.
Option Compare Text

Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports System.IO


Partial Public Class frmProductSetup
    Inherits frmBase

#Region "Method"

    ''' <summary>
    ''' Loads one product into the controls. If `tblProduct` comes back empty, no control is touched
    ''' and the form keeps whatever it showed before. An exception partway through leaves the
    ''' earlier controls filled and the later ones unchanged.
    ''' </summary>
    Public Sub DisplayProduct(ByVal ProductID As Integer)
        Try
            ' A new DataSet is created before the merge so that tables from a previously shown
            ' product do not mix with this one's rows.
            dsProduct = New DataSet

            dsProduct.Merge(Common.oWS.ProductListForAddOn(ProductID, Now, cSession.CountryID, cSession.LogedInSiteID, cSession.DealerCode))

            If dsProduct.Tables("tblProduct").Rows.Count > 0 Then
                Dim drProduct As DataRow = dsProduct.Tables("tblProduct").Rows(0)

                txtProductName.Text = drProduct("Name")
                txtProductCode.Text = "" & drProduct("ProductCode")
                txtDescription.Text = "" & drProduct("Description")
                ' A null class or category ID becomes 0 here; those two combos get no "N/A" row in
                ' `LoadLookUPs`.
                cmbProductClass.SelectedValue = IIf(IsDBNull(drProduct("ProductClassID")), 0, drProduct("ProductClassID"))
                cmbProductCategory.SelectedValue = IIf(IsDBNull(drProduct("ProductCategoryID")), 0, drProduct("ProductCategoryID"))
                ' Keeps the category as loaded, as text, with an empty string for null, apart from
                ' the combo whose value the user can change.
                OriginalProductCategory = IIf(IsDBNull(drProduct("ProductCategoryID")), "", drProduct("ProductCategoryID").ToString)
                chkActive.Checked = IIf(IsDBNull(drProduct("bIsActive")), False, drProduct("bIsActive"))

                If Not IsDBNull(drProduct("WebPicture")) Then
                    ' The picture column holds raw image bytes, which are decoded through a
                    ' `MemoryStream`; a null column clears the picture box.
                    imgProductImageWeb.Image = Image.FromStream(New System.IO.MemoryStream(CType(drProduct("WebPicture"), Byte())))
                Else
                    imgProductImageWeb.Image = Nothing
                End If

                ' Intangible products hide the bin/bulk grid together with its label and group
                ' box; a null flag counts as tangible.
                mIsIntangible = IIf(IsDBNull(drProduct("bIntangible")), False, drProduct("bIntangible"))
                If mIsIntangible = False Then
                    dgvBinBulk.Visible = True
                    Label35.Visible = True
                    GroupBox8.Visible = True
                Else
                    dgvBinBulk.Visible = False
                    Label35.Visible = False
                    GroupBox8.Visible = False
                End If

                If Not IsDBNull(drProduct("BasicPicture")) Then
                    imgProductImageBasic.Image = Image.FromStream(New System.IO.MemoryStream(CType(drProduct("BasicPicture"), Byte())))
                Else
                    imgProductImageBasic.Image = Nothing
                End If
                Dim CodeAccount As String
                ' An empty account code is rewritten to "0" in the row itself, and a null one is
                ' treated as "0" in the filter. This makes both cases match the "N/A" row that
                ' `LoadLookUPs` inserts with `AccountCode` 0.
                If Not IsDBNull(drProduct("AccountCode")) Then
                    If drProduct("AccountCode") = "" Then
                        drProduct("AccountCode") = "0"
                    End If
                End If
                ' The row filter quotes the code, and the matched row's `Name` is then found in
                ' the combo by exact text, so selection goes by display name rather than by value.
                ' Rows deleted in `LoadLookUPs` (types other than 7 and 28) are excluded from
                ' `Select`. A code of "0" resolves to "N/A"; if `FindStringExact` finds nothing it
                ' returns -1, which clears the selection.
                If dsAccountCodeLookup.Tables("tblAccountCode").Select("AccountCode='" & IIf(IsDBNull(drProduct("AccountCode")), "0", drProduct("AccountCode")) & "'").Length > 0 Then
                    CodeAccount = dsAccountCodeLookup.Tables("tblAccountCode").Select("AccountCode='" & IIf(IsDBNull(drProduct("AccountCode")), "0", drProduct("AccountCode")) & "'")(0).Item("Name")
                Else
                    CodeAccount = "N/A"
                End If
                cmbAccountCode.SelectedIndex = cmbAccountCode.FindStringExact(CodeAccount)

                Dim CodeCostAccount As String
                If Not IsDBNull(drProduct("CostAccountCode")) Then
                    If drProduct("CostAccountCode") = "" Then
                        drProduct("CostAccountCode") = "0"
                    End If
                End If
                ' Same lookup for the cost account, against `dtCostAccountCodeLookup`, which holds
                ' only type 8 codes plus the "N/A" row.
                If dtCostAccountCodeLookup.Select("AccountCode='" & IIf(IsDBNull(drProduct("CostAccountCode")), "0", drProduct("CostAccountCode")) & "'").Length > 0 Then
                    CodeCostAccount = dtCostAccountCodeLookup.Select("AccountCode='" & IIf(IsDBNull(drProduct("CostAccountCode")), "0", drProduct("CostAccountCode")) & "'")(0).Item("Name")
                Else
                    CodeCostAccount = "N/A"
                End If
                cmbCostAccountCode.SelectedIndex = cmbCostAccountCode.FindStringExact(CodeCostAccount)

                ' The barcode table is checked for existence, unlike the price, cost and cash-back
                ' tables below, which are assumed to be present.
                If dsProduct.Tables("tblProductBarcode") IsNot Nothing AndAlso dsProduct.Tables("tblProductBarcode").Rows.Count > 0 Then
                    txtProductBarcode.Text = IIf(IsDBNull(dsProduct.Tables("tblProductBarcode").Rows(0)("Barcode")), "", dsProduct.Tables("tblProductBarcode").Rows(0)("Barcode"))
                Else
                    txtProductBarcode.Text = ""
                End If

                ' Price types 1, 2 and 3 fill the consumer, dealer and dealer-special labels from
                ' the first matching row. A missing type shows zero, for example "$0.00" when the
                ' symbol is "$"; a price of 1234.5 shows as "$1,234.50" under N2.
                If dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=1").Length > 0 Then
                    lblCunsumerPrice.Text = cSession.CurrencySymbol & Format(dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=1")(0)("SellingPrice"), "N2")
                Else
                    lblCunsumerPrice.Text = cSession.CurrencySymbol & Format(0, "N2")
                End If

                If dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=2").Length > 0 Then
                    lblDealerPrice.Text = cSession.CurrencySymbol & Format(dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=2")(0)("SellingPrice"), "N2")
                Else
                    lblDealerPrice.Text = cSession.CurrencySymbol & Format(0, "N2")
                End If

                If dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=3").Length > 0 Then
                    lblDealerSpecialPrice.Text = cSession.CurrencySymbol & Format(dsProduct.Tables("tblProductPriceCountry").Select("PriceTypeID=3")(0)("SellingPrice"), "N2")
                Else
                    lblDealerSpecialPrice.Text = cSession.CurrencySymbol & Format(0, "N2")
                End If

                ' The effective date comes from the first price row, whatever its price type, and
                ' falls back to the current time.
                If dsProduct.Tables("tblProductPriceCountry").Rows.Count > 0 Then
                    dtpConsumerPriceEffectiveDate.Value = dsProduct.Tables("tblProductPriceCountry").Rows(0)("EffectiveDate")
                Else
                    dtpConsumerPriceEffectiveDate.Value = Now
                End If

                If dsProduct.Tables("tblProductCountryAverageCost").Select("ProductID=" & ProductID).Length > 0 Then
                    ' Appending "" turns a null `AverageCost` into an empty string, which `Val`
                    ' reads as 0, so a null cost shows as zero instead of failing in `Format`.
                    lblAvarageCost.Text = cSession.CurrencySymbol & Format(Val(dsProduct.Tables("tblProductCountryAverageCost").Select("ProductID=" & ProductID)(0)("AverageCost") & ""), "N2")
                Else
                    lblAvarageCost.Text = cSession.CurrencySymbol & Format(0, "N2")
                End If

                ' Only the first cash-back row for this product is used. Without one, the labels
                ' show zero and today's date.
                If dsProduct.Tables("tblProductCashBack").Select("ProductID=" & ProductID).Length > 0 Then
                    lblCashBack.Text = cSession.CurrencySymbol & Format(dsProduct.Tables("tblProductCashBack").Select("ProductID=" & ProductID)(0)("Price"), "N2")
                    lblEffectiveDate.Text = Format(dsProduct.Tables("tblProductCashBack").Select("ProductID=" & ProductID)(0)("EffectiveDate"), "dd/MMM/yyyy")
                Else
                    lblCashBack.Text = cSession.CurrencySymbol & Format(0, "N2")
                    lblEffectiveDate.Text = Format(Now, "dd/MMM/yyyy")
                End If

                cmbManufacturer.SelectedValue = IIf(IsDBNull(drProduct("ManufactureID")), 0, drProduct("ManufactureID"))
                cmbReplenshingFormula.SelectedValue = IIf(IsDBNull(drProduct("ReplenishingFormulaID")), 0, drProduct("ReplenishingFormulaID"))
                txtModel.Text = "" & drProduct("Model")
                txtMake.Text = "" & drProduct("Make")

                ' Null quantities display as 0.
                txtReorderQuantity.Text = IIf(IsDBNull(drProduct("ReorderQuantity")), 0, drProduct("ReorderQuantity"))
                txtMinimumQuantity.Text = IIf(IsDBNull(drProduct("MinimumQuantity")), 0, drProduct("MinimumQuantity"))
                txtMaximumQuantity.Text = IIf(IsDBNull(drProduct("MaximumQuantity")), 0, drProduct("MaximumQuantity"))

                txtSalestarGlobalID.Text = IIf(IsDBNull(drProduct("SalestarProductID")), 0, drProduct("SalestarProductID"))
                ' These two flags use 0 for null, which converts to `False` when assigned to
                ' `Checked`.
                chkAutoRefreshProductDetail.Checked = IIf(IsDBNull(drProduct("AutoRefreshProductDetail")), 0, drProduct("AutoRefreshProductDetail"))
                chkAutoRefreshFinancialDetail.Checked = IIf(IsDBNull(drProduct("AutoRefreshFinancialDetail")), 0, drProduct("AutoRefreshFinancialDetail"))
                chkExcludeFromForecastReport.Checked = IIf(IsDBNull(drProduct("bExcludeFromForecast")), False, drProduct("bExcludeFromForecast"))
                chkExcludeFromKeyIndicator.Checked = IIf(IsDBNull(drProduct("bExcludeFromKeyIndicator")), False, drProduct("bExcludeFromKeyIndicator"))

                If IsDBNull(drProduct("MonthlyCharge")) Then
                    txtmonthlyCharge.Text = ""
                Else
                    ' The currency symbol is part of the format pattern, and "#.00" drops the
                    ' leading zero, so 0.5 shows as the symbol followed by ".50".
                    txtmonthlyCharge.Text = Format(drProduct("MonthlyCharge"), cSession.CurrencySymbol & "#.00")
                End If

                txtAssesmentCode.Text = IIf(IsDBNull(drProduct("AssessmentCode")), "", drProduct("AssessmentCode"))
                txtAssesmentRating.Text = IIf(IsDBNull(drProduct("AssessmentRating")), "", drProduct("AssessmentRating"))
                chkSharerTariff.Checked = IIf(IsDBNull(drProduct("IsSharerTariff")), False, drProduct("IsSharerTariff"))
                cmbTariffProfitability.SelectedValue = IIf(IsDBNull(drProduct("TariffProfitabilityID")), 0, drProduct("TariffProfitabilityID"))
                cmbBonusBand.SelectedValue = IIf(IsDBNull(drProduct("BonusBandID")), 0, drProduct("BonusBandID"))
                chkOwnProduct.Checked = IIf(IsDBNull(drProduct("bOwnProduct")), False, drProduct("bOwnProduct"))

                txtPeriodValid.Text = IIf(IsDBNull(drProduct("PeriodValidInMonths")), "", drProduct("PeriodValidInMonths"))

                ' `HandsetOption` is stored as the combo's item index itself; null selects the
                ' first item.
                If IsDBNull(drProduct("HandsetOption")) Then
                    cmbHandsetOption.SelectedIndex = 0
                Else
                    cmbHandsetOption.SelectedIndex = drProduct("HandsetOption")
                End If

            End If
        Catch ex As Exception
            ' The error is only displayed; the form keeps whatever was filled before the failure.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds every lookup combo and sets index 0. One `AccountCodeSelect` result feeds both account
    ''' combos and is also kept in fields that `DisplayProduct` reads.
    ''' </summary>
    Private Sub LoadLookUPs()
        Try
            Dim dsLookUp As DataSet = Common.oWS.ManufacturerList(0, cSession.DealerCode)
            With cmbManufacturer
                .DisplayMember = "Name"
                .ValueMember = "ManufacturerID"
                .DataSource = dsLookUp.Tables("tblManufacturer")
                .SelectedIndex = 0
            End With

            Dim dr As DataRow = Nothing
            dsLookUp = Nothing


            Dim drCostAccount() As DataRow
            dsLookUp = Common.oWS.AccountCodeSelect("", "", cSession.DealerCode)

            ' Type 8 rows are copied into a clone, which has the same schema and no rows, so the
            ' cost-account table stays separate from the deletions made to `dsLookUp` further
            ' down.
            drCostAccount = dsLookUp.Tables(0).Select("AccountTypeID = 8")
            dtCostAccountCodeLookup = dsLookUp.Tables(0).Clone

            Dim c As DataRow
            For Each c In drCostAccount
                dtCostAccountCodeLookup.ImportRow(c)
            Next

            ' The "N/A" row with code 0 goes in at position 0, so `SelectedIndex = 0` picks it,
            ' and `DisplayProduct` can map code "0" to it.
            dr = dtCostAccountCodeLookup.NewRow
            dr("AccountCode") = 0
            dr("Name") = "N/A"
            dtCostAccountCodeLookup.Rows.InsertAt(dr, 0)

            With cmbCostAccountCode
                .DisplayMember = "Name"
                .ValueMember = "AccountCode"
                .DataSource = dtCostAccountCodeLookup
                .SelectedIndex = 0
            End With

            dr = Nothing

            dsAccountCodeLookup = dsLookUp
            If Not dsAccountCodeLookup Is Nothing Then
                ' Every row whose type is not 7 or 28 is marked deleted. Bound lists and
                ' `DataTable.Select` skip deleted rows, so the account combo and `DisplayProduct`
                ' see only those two types.
                For Each rowDelete As DataRow In dsLookUp.Tables(0).Rows
                    If rowDelete("AccountTypeID") <> 7 AndAlso rowDelete("AccountTypeID") <> 28 Then
                        rowDelete.Delete()

                    End If
                Next

            End If

            ' The field refers to the same DataSet, so the "N/A" row inserted next is also visible
            ' to `DisplayProduct`'s lookup.
            dsAccountCodeLookup = dsLookUp

            dr = dsLookUp.Tables("tblAccountCode").NewRow
            dr("AccountCode") = 0
            dr("Name") = "N/A"

            dsLookUp.Tables("tblAccountCode").Rows.InsertAt(dr, 0)

            With cmbAccountCode
                .DisplayMember = "Name"
                .ValueMember = "AccountCode"
                .DataSource = dsLookUp.Tables("tblAccountCode")
                .SelectedIndex = 0
            End With
            dr = Nothing
            dsLookUp = Nothing

            ' The product-class list comes from the session cache when it holds that table.
            ' `Merge` copies the cached rows into a new DataSet, so the binding works on the copy.
            If cSession.dsCache.Tables("tblProductClass") Is Nothing Then
                dsLookUp = Common.oWS.ProductClassList(0, False, 0, cSession.DealerCode)
            Else
                dsLookUp = New DataSet
                dsLookUp.Merge(cSession.dsCache.Tables("tblProductClass"))
            End If
            With cmbProductClass
                .DisplayMember = "ProductClassName"
                .ValueMember = "ProductClassID"
                .DataSource = dsLookUp.Tables("tblProductClass")
                .SelectedIndex = 0
            End With
            dr = Nothing
            dsLookUp = Nothing

            ' The category DataSet is also kept in `dsProductCategoy`. No "N/A" row is added here,
            ' so index 0 is the first category returned.
            dsLookUp = Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            dsProductCategoy = dsLookUp

            With cmbProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = dsLookUp.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With
            dr = Nothing

            dsLookUp = Nothing

            dsLookUp = Common.oWS.ReplenishingFormulaList(0, "", "", cSession.DealerCode)
            ' Replenishing formula, tariff profitability and bonus band follow the same pattern as
            ' the account codes: an "N/A" row with ID 0 at index 0, which matches the 0 that
            ' `DisplayProduct` uses for null IDs.
            dr = dsLookUp.Tables("tblReplenishingFormula").NewRow
            dr("ReplenishingFormulaID") = 0
            dr("Name") = "N/A"
            dsLookUp.Tables("tblReplenishingFormula").Rows.InsertAt(dr, 0)

            With cmbReplenshingFormula
                .DisplayMember = "Name"
                .ValueMember = "ReplenishingFormulaID"
                .DataSource = dsLookUp.Tables("tblReplenishingFormula")
                .SelectedIndex = 0
            End With
            dr = Nothing
            dsLookUp = Nothing

            dsLookUp = Common.oWS.TariffProfitabilityList(0, cSession.DealerCode)
            dr = dsLookUp.Tables("tblTariffProfitability").NewRow
            dr("TariffProfitabilityID") = 0
            dr("Name") = "N/A"

            dsLookUp.Tables("tblTariffProfitability").Rows.InsertAt(dr, 0)
            With cmbTariffProfitability
                .DisplayMember = "Name"
                .ValueMember = "TariffProfitabilityID"
                .DataSource = dsLookUp.Tables("tblTariffProfitability")
                .SelectedIndex = 0

            End With

            dr = Nothing
            dsLookUp = Nothing

            dsLookUp = Common.oWS.BonusBandList(0, cSession.DealerCode)
            dr = dsLookUp.Tables("tblBonusBand").NewRow
            dr("BonusBandID") = 0
            dr("Name") = "N/A"

            dsLookUp.Tables("tblBonusBand").Rows.InsertAt(dr, 0)

            With cmbBonusBand
                .DisplayMember = "Name"
                .ValueMember = "BonusBandID"
                .DataSource = dsLookUp.Tables("tblBonusBand")
                .SelectedIndex = 0
            End With

            ' This runs after the manufacturer combo is bound, so its selection overrides the
            ' index 0 chosen above.
            CheckManufacturer()

            ' The bin/bulk list is only stored in `mdtBinBulk` here and is not bound to any
            ' control in this method.
            mdtBinBulk = Common.oWS.BinBulkList(0, 0, 0, 0, cSession.DealerCode)

        Catch ex As Exception
            ' An exception stops the sequence, so the combos after the failing step stay unbound.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the manufacturers again, checks for one named NA, and if found stores its ID in
    ''' `iManufacturerid` and selects it. When several rows match, the loop keeps the last one. Both
    ''' the `Select` filter (with the table's default case-insensitive compare) and the loop's `=`
    ''' (under Option Compare Text) ignore case.
    ''' </summary>
    Private Sub CheckManufacturer()
        Try
            Dim CheckManu As String = "NA"
            Dim dsManufacturer As DataSet
            dsManufacturer = Common.oWS.ManufacturerList(0, cSession.DealerCode)
            Dim drManu() As DataRow = dsManufacturer.Tables("tblManufacturer").Select("Name = '" & CheckManu & "'")
            If drManu.Length <> 0 Then
                For Each drManufacturer As DataRow In dsManufacturer.Tables(0).Rows
                    If drManufacturer("Name") = "NA" Then
                        iManufacturerid = drManufacturer("ManufacturerID")
                    End If
                Next
                cmbManufacturer.SelectedValue = iManufacturerid
            End If
        Catch ex As Exception

            ' Errors here go through `mCommon.MsgBox` rather than `MessageBox.Show`, and are not
            ' rethrown to `LoadLookUPs`.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
   
   
#End Region

End Class
