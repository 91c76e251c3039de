' Backs a product setup form: it lays out the supplier grid and the site bin/bulk grid, prepares
' the price, cost and cash-back inputs, and turns the form's values into rows of the shared
' dsProduct dataset. Save drives the main path. The Set methods write or append rows in dsProduct,
' each table's changed rows are merged into dsProductChanges, and that set goes to the web
' service. The dataset the service returns then replaces dsProduct before the form is redisplayed.
' iProductID decides whether SetProduct edits the loaded product row or adds one, and
' ProductBarcode and the price, cost and cash-back methods copy it into child rows. Option Compare
' Text makes string comparisons with = in this file case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.IO
Imports System.Drawing.Imaging


Partial Public Class frmProductSetup
    Inherits frmBase

#Region "Methods"

    Private Sub CreateGridColumnStyle()
        Try
            ' With AutoGenerateColumns off, a bound source shows only the six columns added below,
            ' and users can neither add nor delete supplier rows from the grid.
            dgvProductSupplier.AllowUserToAddRows = False
            dgvProductSupplier.AutoGenerateColumns = False
            dgvProductSupplier.EnableHeadersVisualStyles = False
            dgvProductSupplier.ScrollBars = ScrollBars.Both
            dgvProductSupplier.RowHeadersVisible = True
            dgvProductSupplier.MultiSelect = False
            dgvProductSupplier.AllowUserToDeleteRows = False

            With dgvProductSupplier.Columns
                ' Clearing first lets this run more than once without the columns being added
                ' twice.
                .Clear()
                .Add(AddDataGridViewColumn("Supplier", "SupplierName", 185, , True))
                .Add(AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 150))
                ' The format passed for the price column is the session currency symbol joined to
                ' "##0.00", so it follows whichever symbol the logged-in session carries.
                .Add(AddDataGridViewColumn("Purchase Price", "SupplierPrice", 80, DataGridViewContentAlignment.MiddleRight, False, , cSession.CurrencySymbol & "##0.00"))
                .Add(AddDataGridViewColumn("Effective Date", "EffectiveDate", 120, , , GridColumnType.Calender, "dd/MMM/yyyy"))
                .Add(AddDataGridViewColumn("Default Supplier", "bDefaultSupplier", 100, , , GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("Active", "bActive", 60, , , GridColumnType.BoolColumn))
            End With
        Catch ex As Exception
            ' Errors are shown here and not passed on, unlike CreateBinBulkGridStyle, which
            ' rethrows to its caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Builds the per-site bin/bulk grid as full-row, single selection. Each site row has a tick
    ''' box and a drop-down for its bin and another pair for its bulk container.
    ''' </summary>
    Private Sub CreateBinBulkGridStyle()
        Try
            GridStyling(dgvBinBulk)
            dgvBinBulk.AllowUserToAddRows = False
            dgvBinBulk.AllowUserToDeleteRows = False
            dgvBinBulk.AutoGenerateColumns = False
            dgvBinBulk.MultiSelect = False
            dgvBinBulk.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvBinBulk.AllowUserToResizeColumns = True
            dgvBinBulk.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvBinBulk.Columns
                .Clear()
                .Add(AddDataGridViewColumn("SiteID", "SiteID", 50, DataGridViewContentAlignment.MiddleLeft, False, , , , , , , , , , , , False))
                .Add(AddDataGridViewColumn("Site", "Name", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn(" ", "UseBin", 20, DataGridViewContentAlignment.MiddleCenter, , GridColumnType.BoolColumn, , , , , , DataGridViewColumnSortMode.NotSortable))
                ' FillContainer is called with siteId 0, which returns every row of tblBinBulk, so
                ' the container type 1 is not applied. The list holds all containers of all sites
                ' plus the leading "N/A" entry with ContainerID 0.
                .Add(AddDataGridViewColumn("Bin", "BinID", 90, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.ComboColumn, , , FillContainer(0, 1), "Name", "ContainerID"))
                .Add(AddDataGridViewColumn(" ", "UseBulk", 20, DataGridViewContentAlignment.MiddleCenter, , GridColumnType.BoolColumn, , , , , , DataGridViewColumnSortMode.NotSortable))
                ' Same call with container type 2; because siteId is 0, it yields the same rows as
                ' the Bin list.
                .Add(AddDataGridViewColumn("Bulk", "BulkID", 90, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.ComboColumn, , , FillContainer(0, 2), "Name", "ContainerID"))
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh lookup list from mdtBinBulk for a drop-down. With siteId 0 it returns every
    ''' row; otherwise it returns only that site's rows of the given container type. In both cases
    ''' an "N/A" row with ContainerID 0 is put first. Rows are merged into a new DataSet, so the
    ''' returned view is separate from mdtBinBulk.
    ''' </summary>
    Private Function FillContainer(ByVal siteId As Integer, ByVal container As Integer) As DataView
        Try
            Dim dsBinBulk As New DataSet
            ' Merging the schema-only Clone first makes sure the table exists in dsBinBulk even
            ' when the Select below matches no rows; without it, Tables(0) on the following lines
            ' would not be found.
            dsBinBulk.Merge(mdtBinBulk.Tables("tblBinBulk").Clone)
            If siteId = 0 Then
                dsBinBulk.Merge(mdtBinBulk.Tables("tblBinBulk"))
            Else

                ' For siteId 3 and container 2 the filter reads "SiteID=3 and ContainerTypeID=2".
                dsBinBulk.Merge(mdtBinBulk.Tables("tblBinBulk").Select("SiteID=" & siteId & " and ContainerTypeID=" & container & ""))
            End If

            Dim newRowBinBulk As DataRow = dsBinBulk.Tables(0).NewRow()
            ' Inserting at position 0 puts "N/A" at the top of the unsorted DefaultView. Its
            ' ContainerID of 0 is the value a cell holds when no bin or bulk is chosen.
            dsBinBulk.Tables(0).Rows.InsertAt(newRowBinBulk, 0)
            newRowBinBulk("Name") = "N/A"
            newRowBinBulk("ContainerID") = 0
            Return dsBinBulk.Tables(0).DefaultView
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets the form's starting state. The supplier combo and both effective-date pickers are
    ''' disabled and dated now, and the price, cost and cash-back boxes are read-only. The basic
    ''' picture option is selected.
    ''' </summary>
    Private Sub Initialize()
        Try
            cmbSupplier.Enabled = False

            dtpConsumerPriceEffectiveDate.Value = Now
            dtpCashBackEffectiveDate.Value = Now
            dtpConsumerPriceEffectiveDate.Enabled = False
            dtpCashBackEffectiveDate.Enabled = False

            txtConsumerPrice.ReadOnly = True
            txtDealerPrice.ReadOnly = True
            txtDealerSpecialPrice.ReadOnly = True
            txtAvarageCost.ReadOnly = True
            txtCashBack.ReadOnly = True
            rbtnBasicPicture.Checked = True
            ' The global ID box becomes editable only when the web service grants the logged-in
            ' employee this function permission for the session's dealer code. Otherwise it stays
            ' disabled.
            If Common.oWS.SecurityIsUserHavingFunctionPermission(cSession.LogedInEmployeeID, 1002, 1, cSession.DealerCode) Then
                Me.txtCalritroGlobalID.Enabled = True
            Else
                Me.txtCalritroGlobalID.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the first barcode and stamps the current iProductID on every barcode row so they
    ''' follow the product when saved.
    ''' </summary>
    Public Sub ProductBarcode()
        Try
            ' If the table is missing or empty, the barcode box keeps whatever text it already
            ' had; it is cleared only when a first row exists but is deleted or has no barcode.
            If Not dsProduct.Tables("tblProductBarcode") Is Nothing AndAlso dsProduct.Tables("tblProductBarcode").Rows.Count > 0 Then
                ' RowState is checked before reading the row, because reading a deleted DataRow's
                ' current value throws.
                If dsProduct.Tables("tblProductBarcode").Rows(0).RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dsProduct.Tables("tblProductBarcode").Rows(0).Item("Barcode")) Then
                    txtProductBarcode.Text = dsProduct.Tables("tblProductBarcode").Rows(0).Item("Barcode")
                Else
                    txtProductBarcode.Text = ""
                End If

            End If
            If Not dsProduct.Tables("tblProductBarcode") Is Nothing Then
                For Each dr As DataRow In dsProduct.Tables("tblProductBarcode").Rows
                    ' Deleted rows are skipped for the same reason: writing to them throws.
                    If Not (dr.RowState = DataRowState.Deleted) Then
                        dr.Item("ProductID") = iProductID
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Save(Optional ByVal bUpdateAllSiteStockLevel As Boolean = False)
        Try
            ' A new DataSet per save means only rows changed since the last successful save, which
            ' replaced dsProduct, are sent.
            dsProductChanges = New DataSet
            ' The Set steps must run before the GetChanges calls below, or the rows they add or
            ' edit would not be sent. SetProduct passes its errors on, which stops the save. The
            ' other steps each show their own error and return, so the send still goes ahead.
            SetProduct(bUpdateAllSiteStockLevel)
            SetProductBarcode()
            SetProductPrice()
            SetProductAvarageCost()
            SetProductCashBack()
            SetProductSupplierCost()


            ' GetChanges returns Nothing when a table has no added, modified or deleted rows, so
            ' each merge is guarded.
            If Not dsProduct.Tables("tblProduct").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProduct").GetChanges)
            End If

            If Not dsProduct.Tables("tblProductSiteContainerList").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductSiteContainerList").GetChanges)
            End If

            If Not dsProduct.Tables("tblProductBarcode").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductBarcode").GetChanges)
            End If

            ' tblProductSupplier is the only table here allowed to be absent from dsProduct; it is
            ' then skipped.
            If Not dsProduct.Tables("tblProductSupplier") Is Nothing Then
                If Not dsProduct.Tables("tblProductSupplier").GetChanges Is Nothing Then
                    dsProductChanges.Merge(dsProduct.Tables("tblProductSupplier").GetChanges)
                End If
            End If

            If Not dsProduct.Tables("tblProductPriceCountry").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductPriceCountry").GetChanges)
            End If

            If Not dsProduct.Tables("tblProductCountryAverageCost").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductCountryAverageCost").GetChanges)
            End If

            If Not dsProduct.Tables("tblProductCashBack").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductCashBack").GetChanges)
            End If

            If Not dsProduct.Tables("tblProductSupplierCost").GetChanges Is Nothing Then
                dsProductChanges.Merge(dsProduct.Tables("tblProductSupplierCost").GetChanges)
            End If


            ' The service's result replaces dsProduct entirely, so any local pending changes are
            ' dropped and the next save starts from the saved data.
            dsProduct = Common.oWS.ProductSaveFromAddOn(dsProductChanges, cSession.LogedInSiteID, cSession.DealerCode)
            ' The saved product's ID is read from the first tblProduct row of the returned set.
            ' This is how a newly added product gets its real ID for the redisplay that follows.
            ProductID = dsProduct.Tables("tblProduct").Rows(0).Item("ProductID")
            DisplayProduct(ProductID)
            tcProduct.SelectedIndex = 0
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            lnkProductPrice.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the form's product fields into one tblProduct row: the loaded row when iProductID is
    ''' positive, otherwise an added row.
    ''' </summary>
    Private Sub SetProduct(Optional ByVal bUpdateAllSiteStockLevel As Boolean = False)
        Dim dr As DataRow
        Try
            If iProductID > 0 Then
                dr = dsProduct.Tables("tblProduct").Rows(0)
            ElseIf dsProduct.Tables("tblProduct").Select("", "", DataViewRowState.Added).Length > 0 Then
                ' A save retried after SetProduct failed fills the new row it added then.
                dr = dsProduct.Tables("tblProduct").Select("", "", DataViewRowState.Added)(0)
            Else
                dr = dsProduct.Tables("tblProduct").NewRow
                dr.Item("ProductID") = ProductID
                ' The row is added before it is filled, so every assignment below stays within an
                ' Added row that GetChanges in Save picks up.
                dsProduct.Tables("tblProduct").Rows.Add(dr)

            End If
            dr.Item("Name") = txtProductName.Text.Trim
            dr.Item("ProductCode") = txtProductCode.Text.Trim
            dr.Item("Description") = txtDescription.Text.Trim
            dr.Item("ProductClassID") = cmbProductClass.SelectedValue
            dr.Item("ProductCategoryID") = cmbProductCategory.SelectedValue
            dr.Item("ManufactureID") = cmbManufacturer.SelectedValue
            dr.Item("Make") = txtMake.Text.Trim
            dr.Item("Model") = txtModel.Text.Trim
            dr.Item("bUpdateAllSiteStockLevel") = bUpdateAllSiteStockLevel

            ' Each picture is re-encoded as JPEG bytes on every save, whether or not it changed.
            Dim ms As New MemoryStream
            Dim mWebMemoryStream As New MemoryStream
            Dim outputbasic As Byte()
            Dim outputWeb As Byte()

            If Not imgProductImageBasic.Image Is Nothing Then
                imgProductImageBasic.Image.Save(ms, ImageFormat.Jpeg)
                outputbasic = ms.ToArray()
                dr.Item("BasicPicture") = outputbasic
            Else
                dr.Item("BasicPicture") = Nothing
            End If

            If Not imgProductImageWeb.Image Is Nothing Then
                imgProductImageWeb.Image.Save(mWebMemoryStream, ImageFormat.Jpeg)
                outputWeb = mWebMemoryStream.ToArray
                dr.Item("WebPicture") = outputWeb
            Else
                dr.Item("WebPicture") = Nothing
            End If

            dr.Item("bIsActive") = chkActive.Checked

            dr.Item("AccountCode") = cmbAccountCode.SelectedValue
            dr.Item("CostAccountCode") = cmbCostAccountCode.SelectedValue
            ' An empty global ID box is stored as 0; otherwise the trimmed text is stored.
            dr.Item("CalritroProductID") = IIf(txtCalritroGlobalID.Text.Trim = "", 0, txtCalritroGlobalID.Text.Trim)
            dr.Item("AutoRefreshProductDetail") = chkAutoRefreshProductDetail.Checked
            dr.Item("AutoRefreshFinancialDetail") = chkAutoRefreshFinancialDetail.Checked
            dr.Item("ReplenishingFormulaID") = cmbReplenshingFormula.SelectedValue
            ' Min, max and reorder quantities are written only when bTrackable holds a non-null
            ' value and bUpdateAllSiteStockLevel is False. Otherwise the row keeps its existing
            ' quantities.
            If bUpdateAllSiteStockLevel AndAlso IIf(IsDBNull(dr.Item("bTrackable")), False, True) Then

            ElseIf IIf(IsDBNull(dr.Item("bTrackable")), False, True) Then
                ' An empty box stores 0, so "" gives 0 and " 25 " gives "25".
                dr.Item("MinimumQuantity") = IIf(txtMinimumQuantity.Text.Trim = "", 0, txtMinimumQuantity.Text.Trim)
                dr.Item("MaximumQuantity") = IIf(txtMaximumQuantity.Text.Trim = "", 0, txtMaximumQuantity.Text.Trim)
                dr.Item("ReorderQuantity") = IIf(txtReorderQuantity.Text.Trim = "", 0, txtReorderQuantity.Text.Trim)
            End If

            dr.Item("bExcludeFromForecast") = chkExcludeFromForecastReport.Checked
            dr.Item("bExcludeFromKeyIndicator") = chkExcludeFromKeyIndicator.Checked
            dr.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            dr.Item("ModifiedDate") = Now

            ' Only iProductID -1 stamps the creation employee and date. A loaded product keeps its
            ' original creation values.
            If iProductID = -1 Then
                dr.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dr.Item("CreatedDate") = Now
            End If

            Dim dCharge As Decimal = 0
            ' A symbol found anywhere is removed wherever it stands, so "£12.50" gives 12.50
            ' whatever the symbol's position or length. Otherwise Val reads the
            ' leading number: "12.5x" gives 12.5 and "" gives 0.
            If InStr(txtmonthlyCharge.Text, cSession.CurrencySymbol, vbTextCompare) > 0 Then
                ' The remaining text is converted to Decimal; text that is not a number throws,
                ' and SetProduct's rethrow stops the save.
                dCharge = Replace(txtmonthlyCharge.Text, cSession.CurrencySymbol, "", 1, -1, vbTextCompare).Trim
            Else
                dCharge = CDec(Val(txtmonthlyCharge.Text & ""))
            End If

            ' A blank box stores DBNull rather than the 0 worked out above, so a cleared charge is
            ' saved as no charge.
            If txtmonthlyCharge.Text.Length > 0 Then
                dr.Item("MonthlyCharge") = dCharge
            Else
                dr.Item("MonthlyCharge") = DBNull.Value
            End If

            dr.Item("AssessmentCode") = txtAssesmentCode.Text.Trim
            dr.Item("AssessmentRating") = txtAssesmentRating.Text.Trim


            If chkSharerTariff.Enabled Then
                dr.Item("IsSharerTariff") = chkSharerTariff.Checked
            Else
                ' When the sharer option is disabled, the flag is stored as 0, not left at its old
                ' value.
                dr.Item("IsSharerTariff") = 0
            End If
            If cmbTariffProfitability.Enabled Then
                ' The first list entry is treated like no selection: index 0 or -1 stores DBNull.
                If cmbTariffProfitability.SelectedIndex = 0 Or cmbTariffProfitability.SelectedIndex = -1 Then
                    dr.Item("TariffProfitabilityID") = DBNull.Value
                Else
                    dr.Item("TariffProfitabilityID") = cmbTariffProfitability.SelectedValue
                End If
            Else
                dr.Item("TariffProfitabilityID") = DBNull.Value
            End If
            If cmbBonusBand.Enabled Then
                If cmbBonusBand.SelectedIndex = 0 Or cmbBonusBand.SelectedIndex = -1 Then
                    dr.Item("BonusBandID") = DBNull.Value
                Else
                    dr.Item("BonusBandID") = cmbBonusBand.SelectedValue
                End If
            Else
                dr.Item("BonusBandID") = DBNull.Value
            End If
            dr.Item("bOwnProduct") = chkOwnProduct.Checked
            Dim nPeriodValidInMonths As Integer
            ' "12" stores 12; "", "12.5" or "abc" store DBNull.
            If Integer.TryParse(txtPeriodValid.Text, nPeriodValidInMonths) Then
                dr.Item("PeriodValidInMonths") = nPeriodValidInMonths
            Else
                dr.Item("PeriodValidInMonths") = DBNull.Value
            End If
            If pnlHandsetOption.Visible Then
                ' The combo's position is stored, not its SelectedValue. A hidden handset panel
                ' stores DBNull.
                dr.Item("HandsetOption") = cmbHandsetOption.SelectedIndex
            Else
                dr.Item("HandsetOption") = DBNull.Value
            End If


        Catch ex As Exception
            ' Rethrowing stops the save and leaves error display to the caller.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' When ticked, appends three new price rows for the session country on every save: price types
    ''' 1, 2 and 3. All three take the consumer price effective date and the employee saving.
    ''' </summary>
    Private Sub SetProductPrice()
        Try
            If chkProductPrice.CheckState = CheckState.Checked Then

                Dim drConsumerPrice As DataRow
                drConsumerPrice = dsProduct.Tables("tblProductPriceCountry").NewRow
                dsProduct.Tables("tblProductPriceCountry").Rows.Add(drConsumerPrice)
                ' iProductID is copied as it stands when the rows are built; for a new product,
                ' this is the value before the service assigns the real ID.
                drConsumerPrice.Item("ProductID") = iProductID
                drConsumerPrice.Item("PriceTypeID") = 1
                drConsumerPrice.Item("CountryID") = cSession.LogedInCountryID
                drConsumerPrice.Item("SellingPrice") = txtConsumerPrice.Amount
                drConsumerPrice.Item("EffectiveDate") = dtpConsumerPriceEffectiveDate.Value
                drConsumerPrice.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID


                Dim drDealerPrice As DataRow
                drDealerPrice = dsProduct.Tables("tblProductPriceCountry").NewRow
                dsProduct.Tables("tblProductPriceCountry").Rows.Add(drDealerPrice)
                drDealerPrice.Item("ProductID") = iProductID
                drDealerPrice.Item("PriceTypeID") = 2
                drDealerPrice.Item("CountryID") = cSession.LogedInCountryID
                drDealerPrice.Item("SellingPrice") = txtDealerPrice.Amount
                drDealerPrice.Item("EffectiveDate") = dtpConsumerPriceEffectiveDate.Value
                drDealerPrice.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                Dim drDealerSpecialPrice As DataRow
                drDealerSpecialPrice = dsProduct.Tables("tblProductPriceCountry").NewRow
                dsProduct.Tables("tblProductPriceCountry").Rows.Add(drDealerSpecialPrice)
                drDealerSpecialPrice.Item("ProductID") = iProductID
                drDealerSpecialPrice.Item("PriceTypeID") = 3 ' Dealer Special Price
                drDealerSpecialPrice.Item("CountryID") = cSession.LogedInCountryID
                drDealerSpecialPrice.Item("SellingPrice") = txtDealerSpecialPrice.Amount
                drDealerSpecialPrice.Item("EffectiveDate") = dtpConsumerPriceEffectiveDate.Value
                drDealerSpecialPrice.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When ticked, appends one average-cost row for the session country. Unlike the price and
    ''' cash-back rows, it carries no effective date.
    ''' </summary>
    Private Sub SetProductAvarageCost()
        Try
            If chkAvarageCost.CheckState = CheckState.Checked Then
                Dim drAverageCost As DataRow
                drAverageCost = dsProduct.Tables("tblProductCountryAverageCost").NewRow
                dsProduct.Tables("tblProductCountryAverageCost").Rows.Add(drAverageCost)
                drAverageCost.Item("ProductID") = iProductID
                drAverageCost.Item("CountryID") = cSession.LogedInCountryID
                drAverageCost.Item("AverageCost") = txtAvarageCost.Amount
                drAverageCost.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When ticked, appends one cash-back row of price type 1, dated by its own cash-back picker.
    ''' The employee is recorded as UpdatedEmployeeID, not CreatedEmployeeID as in the price rows.
    ''' </summary>
    Private Sub SetProductCashBack()
        Try
            If chkCashBack.CheckState = CheckState.Checked Then

                Dim drCashBack As DataRow
                drCashBack = dsProduct.Tables("tblProductCashBack").NewRow
                dsProduct.Tables("tblProductCashBack").Rows.Add(drCashBack)
                drCashBack.Item("ProductID") = iProductID
                drCashBack.Item("CountryID") = cSession.LogedInCountryID
                drCashBack.Item("PriceTypeID") = 1
                drCashBack.Item("Price") = txtCashBack.Amount
                drCashBack.Item("EffectiveDate") = dtpCashBackEffectiveDate.Value
                drCashBack.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
