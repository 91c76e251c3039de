' Helpers for the product setup form that move values between its controls and the dsProduct
' tables, check input before a save, and start a copy of an existing product.
' SetProductSupplierCost, SetProductBarcode and AddProductSupplier write rows into dsProduct
' tables. ProductValidate checks required fields on the form, then asks the web service Common.oWS
' whether the code and name are unique. AddNewCopyOfProduct reads an existing product and its
' suppliers, resets the form through ClearScreen and DisplayProduct(-1), then fills the controls
' and supplier rows from the saved copies. Option Compare Text makes plain string comparisons here
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmProductSetup
    Inherits frmBase

    ''' <summary>
    ''' Creates one tblProductSupplierCost row for each row in tblProductSupplier, taking Cost from
    ''' SupplierPrice. This happens only when the supplier table has pending changes, and then every
    ''' supplier row gets a cost row, changed or not. Any exception is shown in a message box and
    ''' stops the loop part-way.
    ''' </summary>
    Private Sub SetProductSupplierCost()
        Try
            If Not dsProduct.Tables("tblProductSupplier") Is Nothing Then
                ' GetChanges returns Nothing when no row is added, modified or deleted, so an
                ' untouched supplier table adds no cost rows.
                If Not dsProduct.Tables("tblProductSupplier").GetChanges() Is Nothing Then
                    For Each dr As DataRow In dsProduct.Tables("tblProductSupplier").Rows
                        Dim nRw As DataRow
                        nRw = dsProduct.Tables("tblProductSupplierCost").NewRow()
                        dsProduct.Tables("tblProductSupplierCost").Rows.Add(nRw)
                        nRw("ProductSupplierID") = dr("ProductSupplierID")

                        ' The country comes from LogedInCountryID, while AddProductSupplier fills
                        ' the supplier row's CountryID from cSession.CountryID.
                        nRw("CountryID") = cSession.LogedInCountryID
                        nRw("Cost") = dr("SupplierPrice")
                        ' Formatting to "dd/MMM/yyyy" and parsing back with CDate drops the time
                        ' part. A supplier date stamped at 14:30 is stored as midnight of the same
                        ' day.
                        nRw("EffectiveDate") = CDate(Format(dr("EffectiveDate"), "dd/MMM/yyyy"))
                        nRw("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    Next
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keeps at most one barcode in use: only row 0 of tblProductBarcode is written. A blank text
    ''' box leaves the table as it is and does not clear a stored barcode.
    ''' </summary>
    Private Sub SetProductBarcode()
        Try
            If txtProductBarcode.Text.Trim() <> "" Then
                If Not dsProduct.Tables("tblProductBarcode") Is Nothing Then
                    If dsProduct.Tables("tblProductBarcode").Rows.Count > 0 Then
                        dsProduct.Tables("tblProductBarcode").Rows(0).Item("Barcode") = txtProductBarcode.Text.Trim()
                    Else
                        ' The table was empty, so the row added here becomes Rows(0) and gets the
                        ' barcode on the next lines.
                        Dim drNew As DataRow = dsProduct.Tables("tblProductBarcode").NewRow
                        drNew("ProductID") = iProductID
                        dsProduct.Tables("tblProductBarcode").Rows.Add(drNew)
                        dsProduct.Tables("tblProductBarcode").Rows(0).Item("Barcode") = txtProductBarcode.Text.Trim()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a supplier row for the chosen supplier with price 0 and active set. It returns early
    ''' if a row with the same SupplierName is already there, so duplicates are matched on the combo
    ''' text, not on SupplierID.
    ''' </summary>
    Private Sub AddProductSupplier(ByVal SupplierID As Integer)
        Try

            If Not dgvProductSupplier.DataSource Is Nothing Then
                Dim dt As DataTable = CType(dgvProductSupplier.DataSource, DataView).Table
                ' Single quotes are doubled for the filter expression, so "Smith's" becomes
                ' SupplierName ='Smith''s' and the filter still parses.
                Dim select_quote As String = "SupplierName ='" + Replace(Me.cmbSupplier.Text, "'", "''") + "'"
                ' DataTable.Select runs over the whole underlying table, not just the rows the
                ' grid's view shows.
                If dt.[Select](select_quote).Length > 0 Then
                    Exit Sub
                End If
            End If

            Dim drNew As DataRow = dsProduct.Tables("tblProductSupplier").NewRow
            ' The temporary key is the negated row count. On an empty table the first row gets 0,
            ' and with three rows present the next one gets -3.
            drNew("ProductSupplierID") = dsProduct.Tables("tblProductSupplier").Rows.Count * -1
            drNew("ProductID") = iProductID
            drNew("SupplierID") = SupplierID
            drNew("SupplierName") = cmbSupplier.Text
            drNew("EffectiveDate") = DateAndTime.Now()
            drNew("SupplierPrice") = 0
            drNew("bActive") = True
            drNew("CountryID") = cSession.CountryID
            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drNew("CreatedDate") = DateAndTime.Now
            dsProduct.Tables("tblProductSupplier").Rows.Add(drNew)
            GridStylingSetEditableColor(dgvProductSupplier)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every entry control to a blank new-product state. Each step runs in order, so an
    ''' exception, for example SelectedIndex = 0 on an empty combo, skips all the resets that follow
    ''' it.
    ''' </summary>
    Private Sub ClearScreen()
        Try

            txtProductName.Text = ""
            txtProductBarcode.Text = ""
            txtProductCode.Text = ""

            txtAssessmentcode.Text = ""
            txtAssessmentRating.Text = ""
            txtAvarageCost.Amount = 0
            txtCashBack.Amount = 0
            txtConsumerPrice.Amount = 0
            txtDealerPrice.Amount = 0
            txtDealerSpecialPrice.Amount = 0
            txtDescription.Text = ""
            txtMake.Text = ""
            txtModel.Text = ""

            txtMaximumQuantity.Text = ""
            txtMinimumQuantity.Text = ""
            txtReorderQuantity.Text = ""
            txtCalritroGlobalID.Text = ""

            cmbAccountCode.SelectedValue = 0
            cmbCostAccountCode.SelectedValue = 0
            CheckManufacturer()
            cmbProductCategory.SelectedIndex = 0
            cmbProductClass.SelectedIndex = 0
            cmbReplenshingFormula.SelectedValue = 0
            cmbSupplier.SelectedValue = 0
            chkActive.Checked = True

            imgProductImageBasic.Image = Nothing
            imgProductImageWeb.Image = Nothing

            chkAutoRefreshFinancialDetail.Checked = False
            chkAutoRefreshProductDetail.Checked = False
            chkAvarageCost.Checked = False
            chkCashBack.Checked = False
            chkExcludeFromForecastReport.Checked = False
            chkExcludeFromKeyIndicator.Checked = False
            chkDisplayOnlyActiveSupplier.Checked = False
            chkProductPrice.Checked = False

            dtpCashBackEffectiveDate.Value = DateAndTime.Now()
            dtpConsumerPriceEffectiveDate.Value = DateAndTime.Now()

            ' Price labels show the session currency symbol in front of zero in N2 format, such as
            ' "£0.00".
            lblCunsumerPrice.Text = cSession.CurrencySymbol + Format(0, "N2")
            lblDealerPrice.Text = cSession.CurrencySymbol + Format(0, "N2")
            lblDealerSpecialPrice.Text = cSession.CurrencySymbol + Format(0, "N2")
            lblCashBack.Text = cSession.CurrencySymbol + Format(0, "N2")
            lblAvarageCost.Text = cSession.CurrencySymbol + Format(0, "N2")
            lblEffectiveDate.Text = Format(DateAndTime.Now(), "dd/MMM/yyyy")
            cmbBonusBand.SelectedIndex = 0
            cmbTariffProfitability.SelectedIndex = 0
            chkSharerTariff.Checked = False
            chkOwnProduct.Checked = False
            txtPeriodValid.Text = ""
            OriginalProductCategory = ""
            ' -1 leaves no handset option selected, unlike the index 0 used for the other combos.
            cmbHandsetOption.SelectedIndex = -1

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs its checks in a fixed order and returns False at the first failure, after showing a
    ''' message and often moving to the related tab. The order is: name and code present,
    ''' server-side code and name uniqueness, at most one default supplier, a numeric monthly
    ''' charge, then the single-supplier rules. If an exception is caught, control leaves the
    ''' function without a Return, so it yields the Boolean default False.
    ''' </summary>
    Private Function ProductValidate() As Boolean
        Try
            If txtProductName.Text.Trim() = "" Then
                MessageBox.Show("Please enter product name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tcProduct.SelectedIndex = 0
                txtProductName.Focus()
                Return False
            ElseIf txtProductCode.Text.Trim() = "" Then
                MessageBox.Show("Please enter product code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tcProduct.SelectedIndex = 0
                txtProductCode.Focus()
                Return False
            Else

                ' A reply whose tblProduct has rows counts as a clash. A reply of Nothing passes
                ' this check.
                Dim ds As DataSet = Common.oWS.ProductCodeValidation(txtProductCode.Text.Trim(), iProductID, cSession.DealerCode)
                If Not ds Is Nothing Then
                    If ds.Tables("tblProduct").Rows.Count > 0 Then
                        MessageBox.Show("Product code should be unique.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                ds = Common.oWS.ProductNameValidation(txtProductName.Text.Trim(), iProductID, cSession.DealerCode)
                If Not ds Is Nothing Then
                    If ds.Tables("tblProduct").Rows.Count > 0 Then
                        MessageBox.Show("Product name should be unique.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                If Not dsProduct.Tables("tblProductSupplier") Is Nothing Then
                    ' More than one default supplier fails here. Having no default supplier is
                    ' accepted.
                    If dsProduct.Tables("tblProductSupplier").Select("bDefaultSupplier=1").Length > 1 Then
                        MessageBox.Show("Please select only one default supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                Dim dblMonthlyCharge As Decimal

                If (InStr(txtmonthlyCharge.Text, cSession.CurrencySymbol, vbTextCompare) > 0) = True Then
                    ' The currency symbol is removed wherever it stands, e.g. "£12.50"
                    ' becomes 12.50; text that still does not parse is caught below and the
                    ' function returns False.
                    dblMonthlyCharge = CDec(Replace(txtmonthlyCharge.Text, cSession.CurrencySymbol, "", 1, -1, vbTextCompare).Trim)
                End If

                ' Text without the currency symbol must be empty or IsNumeric, so "12.5" passes
                ' and "abc" fails. Text with the symbol was already tested by the CDec conversion
                ' above.
                If Not txtmonthlyCharge.Text = "" AndAlso InStr(txtmonthlyCharge.Text, cSession.CurrencySymbol, vbTextCompare) = 0 AndAlso (Not IsNumeric(txtmonthlyCharge.Text)) Then
                    MessageBox.Show("Please select number or leave empty for monthly charge.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtmonthlyCharge.Focus()
                    Return False
                End If

                ' For single-supplier products there must be exactly one active supplier row, and
                ' its SupplierProductCode must be present and non-empty. The count uses
                ' dvProductSupplier.Table, so the view's own filter does not matter.
                If bSingleSupplier = True Then
                    If dvProductSupplier.Table.Select("bActive=1").Length > 1 Then
                        MessageBox.Show("You can only define one network per topup!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcProduct.SelectedIndex = 2
                        Return False
                    End If
                    If dvProductSupplier.Table.Select("bActive=1").Length = 0 Then
                        MessageBox.Show("Define network for the topup!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcProduct.SelectedIndex = 2
                        Return False
                    End If

                    ' The DBNull test comes before the comparison with "", so that comparison only
                    ' ever sees a stored value.
                    If IsDBNull(dvProductSupplier.Table.Select("bActive=1")(0).Item("SupplierProductCode")) Then
                        MessageBox.Show("Product supplier code is mandatory for the network!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcProduct.SelectedIndex = 2
                        Return False
                    End If
                    ' Only an exactly empty code fails here. A code made only of spaces is not
                    ' equal to "" and passes.
                    If dvProductSupplier.Table.Select("bActive=1")(0).Item("SupplierProductCode") = "" Then
                        MessageBox.Show("Product supplier code is mandatory for the network!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tcProduct.SelectedIndex = 2
                        Return False
                    End If

                End If

                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' For a saved product (iProductID &gt; 0) it fetches the product and its suppliers, clears the
    ''' form as a new product, then fills in the copied values. The name gets a "Copy of " prefix,
    ''' and each supplier row is added with price 0. For any other ID it only resets the form.
    ''' </summary>
    Private Sub AddNewCopyOfProduct()
        Try
            Dim dsProductDetail As New DataSet
            If iProductID > 0 Then

                dsProductDetail.Merge(Common.oWS.ProductListAddOn(ProductID, cSession.LogedInSiteID, cSession.DealerCode).Tables("tblProduct"))
                dsProductDetail.Merge(Common.oWS.ProductSupplierList(ProductID, cSession.DealerCode).Tables("tblProductSupplier"))

                ' Copies are taken before ClearScreen and DisplayProduct reset the form, so the
                ' source values are still there to copy from.
                Dim dtProduct As DataTable = dsProductDetail.Tables("tblProduct").Copy
                Dim dtProductSupplier As DataTable = dsProductDetail.Tables("tblProductSupplier").Copy

                ClearScreen()
                ProductID = -1
                DisplayProduct(ProductID)
                If dtProduct.Rows.Count > 0 Then
                    With dtProduct.Rows(0)
                        txtProductName.Text = "Copy of " + .Item("Name")
                        ' Joining with "" turns a DBNull Description or Model into an empty string
                        ' instead of failing.
                        txtDescription.Text = "" & .Item("Description")

                        ' IIf evaluates both branches. That is harmless here, because reading
                        ' .Item only returns the value or DBNull.
                        cmbProductClass.SelectedValue = IIf(IsDBNull(.Item("ProductClassID")) = True, 0, .Item("ProductClassID"))
                        cmbProductCategory.SelectedValue = IIf(IsDBNull(.Item("ProductCategoryID")) = True, 0, .Item("ProductCategoryID"))
                        chkActive.Checked = IIf(IsDBNull(.Item("bIsActive")) = True, False, .Item("bIsActive"))
                        chkSharerTariff.Checked = IIf(IsDBNull(.Item("IsSharerTariff")) = True, False, .Item("IsSharerTariff"))
                        cmbTariffProfitability.SelectedValue = IIf(IsDBNull(.Item("TariffProfitabilityID")) = True, 0, .Item("TariffProfitabilityID"))
                        cmbBonusBand.SelectedValue = IIf(IsDBNull(.Item("BonusBandID")) = True, 0, .Item("BonusBandID"))
                        chkOwnProduct.Checked = IIf(IsDBNull(.Item("bOwnProduct")) = True, False, .Item("bOwnProduct"))
                        cmbManufacturer.SelectedValue = IIf(IsDBNull(.Item("ManufactureID")) = True, 0, .Item("ManufactureID"))
                        cmbReplenshingFormula.SelectedValue = IIf(IsDBNull(.Item("ReplenishingFormulaID")) = True, 0, .Item("ReplenishingFormulaID"))
                        txtPeriodValid.Text = IIf(IsDBNull(.Item("PeriodValidInMonths")) = True, "", .Item("PeriodValidInMonths"))
                        ' An empty or null AccountCode is treated as "0". That value is looked up
                        ' in tblAccountCode to find its Name, and the combo is selected by that
                        ' display text. If there is no match, "N/A" is used, and FindStringExact
                        ' returns -1 when no item has that text, which clears the selection.
                        If Not IsDBNull(.Item("AccountCode")) Then
                            If .Item("AccountCode") = "" Then
                                ' This writes "0" back only into the local dtProduct copy.
                                .Item("AccountCode") = "0"
                            End If
                        End If
                        Dim strAccountCode As String = ""
                        If IsDBNull(.Item("AccountCode")) Then
                            strAccountCode = "0"
                        Else
                            strAccountCode = .Item("AccountCode")
                        End If

                        Dim strAccountCodeName As String

                        If Me.dsAccountCodeLookup.Tables("tblAccountCode").Select("AccountCode='" + strAccountCode + "'").Length > 0 Then
                            strAccountCodeName = Me.dsAccountCodeLookup.Tables("tblAccountCode").Select("AccountCode='" + strAccountCode + "'")(0).Item("Name")
                        Else
                            strAccountCodeName = "N/A"
                        End If

                        cmbAccountCode.SelectedIndex = cmbAccountCode.FindStringExact(strAccountCodeName)

                        If Not IsDBNull(.Item("CostAccountCode")) Then
                            If .Item("CostAccountCode") = "" Then
                                .Item("CostAccountCode") = "0"
                            End If
                        End If
                        Dim strCostAccountCode As String = ""
                        If IsDBNull(.Item("CostAccountCode")) Then
                            strCostAccountCode = "0"
                        Else
                            strCostAccountCode = .Item("CostAccountCode")
                        End If

                        Dim strCostAccountCodeName As String

                        ' The cost account goes through the same steps as the sales account, but
                        ' against dtCostAccountCodeLookup.
                        If Me.dtCostAccountCodeLookup.Select("AccountCode='" + strCostAccountCode + "'").Length > 0 Then
                            strCostAccountCodeName = Me.dtCostAccountCodeLookup.Select("AccountCode='" + strCostAccountCode + "'")(0).Item("Name")
                        Else
                            strCostAccountCodeName = "N/A"
                        End If

                        cmbCostAccountCode.SelectedIndex = cmbCostAccountCode.FindStringExact(strCostAccountCodeName)
                        txtModel.Text = "" & .Item("Model")
                        txtMake.Text = "" & .Item("Make")
                        ' Null quantities show as 0 here, whereas ClearScreen leaves these boxes
                        ' empty.
                        txtReorderQuantity.Text = IIf(IsDBNull(.Item("ReorderQuantity")) = True, 0, .Item("ReorderQuantity"))
                        txtMinimumQuantity.Text = IIf(IsDBNull(.Item("MinimumQuantity")) = True, 0, .Item("MinimumQuantity"))
                        txtMaximumQuantity.Text = IIf(IsDBNull(.Item("MaximumQuantity")) = True, 0, .Item("MaximumQuantity"))
                        ' A null value becomes 0, which converts to an unchecked box.
                        chkAutoRefreshProductDetail.Checked = IIf(IsDBNull(.Item("AutoRefreshProductDetail")) = True, 0, .Item("AutoRefreshProductDetail"))
                        chkAutoRefreshFinancialDetail.Checked = IIf(IsDBNull(.Item("AutoRefreshFinancialDetail")) = True, 0, .Item("AutoRefreshFinancialDetail"))
                        chkExcludeFromForecastReport.Checked = IIf(IsDBNull(.Item("bExcludeFromForecast")) = True, False, .Item("bExcludeFromForecast"))
                        chkExcludeFromKeyIndicator.Checked = IIf(IsDBNull(.Item("bExcludeFromKeyIndicator")) = True, False, .Item("bExcludeFromKeyIndicator"))
                        If IsDBNull(.Item("HandsetOption")) Then
                            cmbHandsetOption.SelectedIndex = 0
                        Else
                            ' The stored HandsetOption number is used directly as the combo's item
                            ' index.
                            cmbHandsetOption.SelectedIndex = .Item("HandsetOption")
                        End If

                    End With
                End If
                If dtProductSupplier.Rows.Count > 0 Then
                    ' The supplier list for the reset ProductID is merged into dsProduct before
                    ' the copied supplier rows are appended to its tblProductSupplier.
                    dsProduct.Merge(Common.oWS.ProductSupplierList(ProductID, cSession.DealerCode).Tables("tblProductSupplier"))


                    ' Each copied row keeps the supplier, its code, the default flag, the active
                    ' flag and the country. Its price is set to 0, its effective and created times
                    ' are set to now, and the creator is the logged-in employee. ProductSupplierID
                    ' is not assigned here.
                    For Each drFrom As DataRow In dtProductSupplier.Rows
                        Dim drTo As DataRow = dsProduct.Tables("tblProductSupplier").NewRow
                        drTo("ProductID") = iProductID
                        drTo("SupplierID") = drFrom("SupplierID")
                        drTo("SupplierName") = drFrom("SupplierName")
                        drTo("SupplierPrice") = 0
                        drTo("EffectiveDate") = DateAndTime.Now
                        drTo("CountryID") = drFrom("CountryID")
                        drTo("SupplierProductCode") = drFrom("SupplierProductCode")
                        drTo("bDefaultSupplier") = drFrom("bDefaultSupplier")
                        drTo("bActive") = drFrom("bActive")
                        drTo("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drTo("CreatedDate") = DateAndTime.Now
                        dsProduct.Tables("tblProductSupplier").Rows.Add(drTo)
                    Next
                End If
            Else
                ClearScreen()
                ProductID = -1
                DisplayProduct(ProductID)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes columns 2 and 4 of the bin grid exclusive. Clicking content in column 2 zeroes columns
    ''' 4 and 5, and clicking column 4 zeroes columns 2 and 3. Exceptions are swallowed without a
    ''' message, unlike in the other methods.
    ''' </summary>
    Private Sub dgvBinBulk_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBinBulk.CellContentClick
        Try
            If e.ColumnIndex = 2 Then
                dgvBinBulk.Item(4, e.RowIndex).Value = 0
                dgvBinBulk.Item(5, e.RowIndex).Value = 0
            End If
            If e.ColumnIndex = 4 Then
                dgvBinBulk.Item(2, e.RowIndex).Value = 0
                dgvBinBulk.Item(3, e.RowIndex).Value = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
