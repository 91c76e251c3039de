' Option Compare Text makes string comparisons in this file case-insensitive. The code saves and
' reloads a product's price setup: selling price, supplier commission elements, supplier cost,
' cash back and average cost. btnSave_Click checks which sections are ticked, runs their
' validations, then calls each section's save in a fixed order, and each save sends its changes to
' the web service on Common.oWS. After saving, LoadData replaces the form-level datasets with
' fresh copies from the service, and BindData copies them into the controls. Form fields such as
' iProductID, iSupplierID, bFuture, bFromHandsetTarrif and the effective-date fields link these
' methods, so the datasets must be loaded before any save reads them.
Option Compare Text

Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmPriceSetup : Inherits frmBase


    ''' <summary>
    ''' Copies the five commission element boxes into the first five rows of
    ''' tblProductCommissionCountry and makes sure a tblProductSupplier row links the product to the
    ''' current supplier. It then sends every pending change in mdsProductCommission and starts a
    ''' commission recalculation. It returns no value. Any exception goes back to btnSave_Click,
    ''' which shows it.
    ''' </summary>
    Private Function SaveProductCommission(ByVal iSelectedProductID As Integer)
        Try
            Dim dtCommissionChanges As DataSet
            Dim dtChangesProfile As DataTable
            Dim iProductSupplierID As Integer

            Dim bNewRowAdded As Boolean = False

            ' With no commission rows, nothing is saved or recalculated. btnSave_Click still
            ' carries on with the other sections and the success message.
            If mdsProductCommission.Tables("tblProductCommissionCountry").Rows.Count = 0 Then
                Exit Function
            End If

            ' In handset tariff mode, dHandSetEffectiveDate keeps the value it already has.
            ' Otherwise it is taken from the picker, and formatting it as text drops the time of
            ' day.
            If bFromHandsetTarrif = False Then
                dHandSetEffectiveDate = Format(dtpHandsetDate.Value, "dd/MMM/yyyy")
            End If

            dtChangesProfile = mdsProductCommission.Tables("tblProductCommissionCountry")
            iProductSupplierID = 0
            Dim dtProductSupplier As DataTable
            dtProductSupplier = mdsProductCommission.Tables("tblProductSupplier")
            Dim SupplierCommissionRows() As DataRow
            ' Finds any existing link row for this product and the current supplier. The rows are
            ' selected before CheckDefaultSupplier is called on the same table.
            SupplierCommissionRows = dtProductSupplier.Select("ProductID = " & iSelectedProductID & "AND SupplierID = " & iSupplierID)
            CheckDefaultSupplier(dtProductSupplier, iSelectedProductID, iSupplierID)

            If SupplierCommissionRows.Length <> 0 Then
                ' The existing link's ID goes into every commission row. A newly added link row
                ' gets no ProductSupplierID here, so iProductSupplierID stays 0, and bNewRowAdded
                ' sends the save through ProductCommissionCountrySave instead of
                ' SaveProductCommissionCountry.
                iProductSupplierID = SupplierCommissionRows(0)("ProductSupplierID")
            Else
                Dim dr As DataRow
                dr = dtProductSupplier.NewRow
                With dr
                    .Item("ProductID") = iSelectedProductID
                    .Item("SupplierID") = iSupplierID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("SupplierProductCode") = txtSupplierProductCode.Text
                    .Item("bDefaultSupplier") = chkDefault.Checked
                End With
                dtProductSupplier.Rows.Add(dr)
                bNewRowAdded = True
            End If


            With dtChangesProfile

                ' Row n pairs with element box n+1, so a non-empty table needs at least five rows.
                ' A null bUsed counts as unused. Unused elements save 0, a used element with an
                ' empty box saves 0, and any other text is stored as typed. Every row also gets
                ' the same date, link ID, product, employee and the label text as ElementName.
                If IIf(IsDBNull(.Rows(0).Item("bUsed")), False, .Rows(0).Item("bUsed")) Then
                    .Rows(0).Item("Amount") = IIf(Len(Me.txtHandsetCommissionEle1.Text) = 0, 0, Me.txtHandsetCommissionEle1.Text)
                Else
                    .Rows(0).Item("Amount") = 0
                End If
                .Rows(0).Item("EffectiveDate") = dHandSetEffectiveDate
                .Rows(0).Item("ProductSupplierID") = iProductSupplierID
                .Rows(0).Item("ProductID") = iSelectedProductID
                .Rows(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Rows(0).Item("ElementName") = lblHandsetCommissionEle1.Text

                If IIf(IsDBNull(.Rows(1).Item("bUsed")), False, .Rows(1).Item("bUsed")) Then
                    .Rows(1).Item("Amount") = IIf(Len(Me.txtHandsetCommissionEle2.Text) = 0, 0, Me.txtHandsetCommissionEle2.Text)
                Else
                    .Rows(1).Item("Amount") = 0
                End If
                .Rows(1).Item("EffectiveDate") = dHandSetEffectiveDate
                .Rows(1).Item("ProductSupplierID") = iProductSupplierID
                .Rows(1).Item("ProductID") = iSelectedProductID
                .Rows(1).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Rows(1).Item("ElementName") = lblHandsetCommissionEle2.Text

                If IIf(IsDBNull(.Rows(2).Item("bUsed")), False, .Rows(2).Item("bUsed")) Then
                    .Rows(2).Item("Amount") = IIf(Len(Me.txtHandsetCommissionEle3.Text) = 0, 0, Me.txtHandsetCommissionEle3.Text)
                Else
                    .Rows(2).Item("Amount") = 0
                End If
                .Rows(2).Item("EffectiveDate") = dHandSetEffectiveDate
                .Rows(2).Item("ProductSupplierID") = iProductSupplierID
                .Rows(2).Item("ProductID") = iSelectedProductID
                .Rows(2).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Rows(2).Item("ElementName") = lblHandsetCommissionEle3.Text

                If IIf(IsDBNull(.Rows(3).Item("bUsed")), False, .Rows(3).Item("bUsed")) Then
                    .Rows(3).Item("Amount") = IIf(Len(Me.txtHandsetCommissionEle4.Text) = 0, 0, Me.txtHandsetCommissionEle4.Text)
                Else
                    .Rows(3).Item("Amount") = 0
                End If
                .Rows(3).Item("EffectiveDate") = dHandSetEffectiveDate
                .Rows(3).Item("ProductSupplierID") = iProductSupplierID
                .Rows(3).Item("ProductID") = iSelectedProductID
                .Rows(3).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Rows(3).Item("ElementName") = lblHandsetCommissionEle4.Text

                If IIf(IsDBNull(.Rows(4).Item("bUsed")), False, .Rows(4).Item("bUsed")) Then
                    .Rows(4).Item("Amount") = IIf(Len(Me.txtHandsetCommissionEle5.Text) = 0, 0, Me.txtHandsetCommissionEle5.Text)
                Else
                    .Rows(4).Item("Amount") = 0
                End If
                .Rows(4).Item("EffectiveDate") = dHandSetEffectiveDate
                .Rows(4).Item("ProductSupplierID") = iProductSupplierID
                .Rows(4).Item("ProductID") = iSelectedProductID
                .Rows(4).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Rows(4).Item("ElementName") = lblHandsetCommissionEle5.Text


            End With


            ' GetChanges covers the whole dataset, so it holds the new link row as well as the
            ' edited commission rows. When it returns Nothing, no save and no recalculation take
            ' place.
            dtCommissionChanges = Me.mdsProductCommission.GetChanges()
            If Not (dtCommissionChanges Is Nothing) Then
                If bNewRowAdded Then
                    Common.oWS.ProductCommissionCountrySave(dtCommissionChanges, True, cSession.DealerCode)
                Else
                    Common.oWS.SaveProductCommissionCountry(dtCommissionChanges, cSession.DealerCode)
                End If
                ' The recalculation runs only after a save and uses the same supplier, country,
                ' product and effective date that were just stored.
                Common.oWS.CallConnectionCommissionCalculation(2, iSupplierID, cSession.LogedInCountryID, 0, iSelectedProductID, 0, 0, dHandSetEffectiveDate, cSession.DealerCode)
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves every ticked section and then reloads the form. Errors thrown by the save methods are
    ''' caught below and shown, and nothing after the failing step runs.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim bIsProbblem As Boolean = False

            ' At least one section must count as ticked. Handset and supplier count only outside
            ' tariff mode and when a supplier is set. Tariff counts only in tariff mode with its
            ' panel visible. Price, cash back and cost always count, so in tariff mode ticking
            ' only price passes this check and goes on to SaveHandSetTariffData.
            If Not (chkPrice.Checked Or chkCashBack.Checked _
                    Or (bFromHandsetTarrif And chkTariff.Checked And pnlTariff.Visible) _
                    Or (Not bFromHandsetTarrif And Not (iSupplierID = 0) And chkHandset.Checked And chkHandset.Visible) _
                    Or (Not bFromHandsetTarrif And Not (iSupplierID = 0) And chkSupplier.Checked) _
                    Or chkCost.Checked) Then
                MessageBox.Show("You have not selected any information to be saved." & vbCrLf _
                                & "Please select by putting a tick for the section/s you wish to save.", _
                                "salestar connect", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Exit Sub
            End If



            ' The validation gets bIsProbblem and the flag is checked afterwards. True stops the
            ' save before anything is sent.
            If chkPrice.Checked Then
                SellingPriceValidation(bIsProbblem)
                If bIsProbblem Then Exit Sub

            End If


            If Not bFromHandsetTarrif Then
                If Not (iSupplierID = 0) Then
                    If chkHandset.Checked And chkHandset.Visible Then
                        ProductCommisssionValidation(bIsProbblem)
                        If bIsProbblem Then Exit Sub
                    End If
                End If

            End If

            ' Tariff mode saves only the tariff data, and a False result stops without a message.
            ' On success it reloads the tariff data and sets bSavedData.
            If bFromHandsetTarrif Then
                If SaveHandSetTariffData() = False Then Exit Sub
                LoadHandsetTariffData()
                MessageBox.Show("Successfully Updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bSavedData = True
            Else

                ' Sections save in a fixed order: price, commission, supplier cost, cash back,
                ' average cost. A later failure does not undo the earlier sections. Each saved
                ' section keeps its picker date, and LoadData and LoadProductSupplierCost use the
                ' price and supplier cost dates for the reload.
                If chkPrice.Checked Then
                    SaveProductPriceChanges()
                    dSellingPriceEffectiveDate = dtpPriceDate.Value
                End If


                If Not (iSupplierID = 0) Then
                    If chkHandset.Checked And chkHandset.Visible Then
                        SaveProductCommission(iProductID)
                        dCommissionEffectiveDate = Format(dtpHandsetDate.Value, "dd/MMM/yyyy")
                    End If
                    If chkSupplier.Checked Then
                        SaveProductSupplierCostChanges()
                        dPurchaseCostEffectiveDate = dtpPurchasePrice.Value
                    End If
                End If

                If chkCashBack.Checked Then
                    ' A False result from the cash back save stops here, so the form is not
                    ' reloaded and no success message is shown.
                    If SaveProductCashBackChanges() = False Then Exit Sub
                    dCashBackEffectiveDate = dtpCashBack.Value
                End If
                If chkCost.Checked Then
                    SaveProductAverageCostPriceChanges()
                End If

                ' Reloads every dataset and control, so the form shows what the service now holds.
                LoadData()
                MessageBox.Show("Successfully Updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from the loaded datasets. When the price or cash back table is empty, it
    ''' adds a new row in the Added state, so later saves always have a row 0 to edit. It returns no
    ''' value, and errors are shown and not thrown.
    ''' </summary>
    Private Function BindData()
        Try
            Dim dtCashBack As DataTable
            Dim mdsProduct As New DataSet
            Dim iTaxID As Decimal
            Dim drProdPrice As DataRow
            Dim drCash As DataRow

            Dim drProdCost As DataRow
            Dim drProdSupplier As DataRow

            Dim dtProdCost As DataTable
            Dim dtProdSupplier As DataTable

            If Not (mdsProductPrice.Tables("tblProductPriceCountry").Rows.Count = 0) Then
                drProdPrice = mdsProductPrice.Tables("tblProductPriceCountry").Rows(0)
                ' The title combines translated text, the product name and dDate.
                Me.Text = mCommon.TranslateText("price setup", "") & " - " & drProdPrice("ProductName") & " (" & mCommon.TranslateText("As of", "") & " " & dDate.ToString & ")"

                If drProdPrice("SellingPrice") Is DBNull.Value Then
                    txtSellingPriceExVat.Text = "0.00"
                    lblPriceHeader.Text = "0.00"
                    txtSellingPriceIncVat.Text = "0.00"

                Else
                    ' The "#####0.#0" format always shows two decimals, for example 12.5 becomes
                    ' "12.50" and 3 becomes "3.00".
                    txtSellingPriceExVat.Text = Format(drProdPrice("SellingPrice"), "#####0.#0")
                    lblPriceHeader.Text = cSession.CurrencySymbol & Format(drProdPrice("SellingPrice"), "#####0.#0")
                    txtSellingPriceIncVat.Text = Format(drProdPrice("SellingPriceIncludingVat"), "#####0.#0")
                End If

                If drProdPrice("EffectiveDate") Is DBNull.Value Then
                    ' The date is formatted as text and converted back when assigned, so the
                    ' picker gets midnight of that day.
                    dtpPriceDate.Value = Format(Now.Date, "dd-MMM-yyyy")

                Else
                    dtpPriceDate.Value = Format(drProdPrice("EffectiveDate"), "dd-MMM-yyyy")
                End If

                ' A null total shows as "0.00". Any other total is added after the currency symbol
                ' without formatting.
                lblCommissionHeaderTariff.Text = cSession.CurrencySymbol & IIf((drProdPrice("TotalCommission")) Is DBNull.Value, "0.00", drProdPrice("TotalCommission"))
                lblCommissionHeaderSandSet.Text = cSession.CurrencySymbol & IIf((drProdPrice("TotalCommission")) Is DBNull.Value, "0.00", drProdPrice("TotalCommission"))

                ' A null commission date falls back to Now, time included, and the tariff picker
                ' copies the handset picker.
                dtpHandsetDate.Value = IIf((drProdPrice("CommissionEffectiveDate")) Is DBNull.Value, Now, drProdPrice("CommissionEffectiveDate"))
                dtpTariffDate.Value = dtpHandsetDate.Value

            Else

                ' With no price row, the tax rate comes from the first tax group row and stays 0
                ' when there is none. It is stored on the new row, which is added so the price
                ' save finds a row to fill.
                mdsProduct.Merge(Common.oWS.TaxGroupListByProduct(iProductID, cSession.LogedInCountryID, cSession.DealerCode))
                If mdsProduct.Tables("tblTaxGroup").Rows.Count > 0 Then
                    iTaxID = mdsProduct.Tables("tblTaxGroup").Rows(0).Item("Rate")
                End If
                drProdPrice = mdsProductPrice.Tables("tblProductPriceCountry").NewRow

                With drProdPrice
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("PriceTypeID") = 1
                    .Item("Rate") = iTaxID
                End With

                txtSellingPriceExVat.Text = "0.00"
                lblPriceHeader.Text = cSession.CurrencySymbol & "0.00"
                txtSellingPriceIncVat.Text = "0.00"
                ' In future mode the new row defaults to today; otherwise it uses dDate.
                If bFuture Then
                    dtpPriceDate.Value = Format(Now.Date, "dd-MMM-yyyy")
                Else
                    dtpPriceDate.Value = dDate
                End If

                mdsProductPrice.Tables("tblProductPriceCountry").Rows.Add(drProdPrice)

            End If

            dtCashBack = mdsProductCashBack.Tables("tblProductCashBack")

            If Not (mdsProductCashBack.Tables("tblProductCashBack").Rows.Count = 0) Then

                drCash = dtCashBack.Rows(0)
                txtCashBack.Text = Format(drCash("Price"), "####0.#0")
                lblCashBackHeader.Text = cSession.CurrencySymbol & Format(drCash("Price"), "####0.#0")
                ' EffectiveDate is assigned with no null check. A null would throw, and the
                ' handler below would show it.
                dtpCashBack.Value = drCash("EffectiveDate")
                drCash = Nothing

            Else

                drCash = dtCashBack.NewRow
                With drCash
                    .Item("ProductID") = iProductID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("PriceTypeID") = 1

                End With
                txtCashBack.Text = "0.00"
                lblCashBackHeader.Text = cSession.CurrencySymbol & "0.00"
                If bFuture Then
                    dtpCashBack.Value = Now.Date
                Else
                    dtpCashBack.Value = dDate
                End If


                ' The new cash back row has no Price or EffectiveDate yet.
                ' SaveProductCashBackChanges fills them in while the row is still in the Added
                ' state.
                dtCashBack.Rows.Add(drCash)

            End If

            ' Average cost is bound before the tariff-mode exit, so it is filled in both modes.
            ' The supplier cost and link sections are not.
            Call BindAvgCost()
            If bFromHandsetTarrif Then Exit Function
            If Not (iSupplierID = 0) Then
                dtProdCost = mdsProductSupplierCost.Tables("tblProductSupplierCost")

                If Not (dtProdCost.Rows.Count = 0) Then
                    drProdCost = dtProdCost.Rows(0)
                    txtSupplierProductCost.Text = Format(IIf(drProdCost("Cost") Is DBNull.Value, 0, drProdCost("Cost")), "####0.#0")
                    dtpPurchasePrice.Value = drProdCost("EffectiveDate")
                Else
                    ' A missing supplier cost row is replaced by a new row in which only CountryID
                    ' is set, and the cost box shows 0.
                    drProdCost = dtProdCost.NewRow
                    With drProdCost
                        .Item("CountryID") = 1
                    End With
                    dtProdCost.Rows.Add(drProdCost)
                    txtSupplierProductCost.Text = "0.00"
                    If bFuture Then
                        dtpPurchasePrice.Value = Now.Date
                    Else
                        dtpPurchasePrice.Value = dDate
                    End If
                End If

                Dim SupplierCommissionRows() As DataRow
                dtProdSupplier = mdsProductCommission.Tables("tblProductSupplier")

                ' Uses the same product and supplier lookup as SaveProductCommission.
                SupplierCommissionRows = dtProdSupplier.Select("ProductID = " & iProductID & "AND SupplierID = " & iSupplierID)
                If SupplierCommissionRows.Length <> 0 Then
                    drProdSupplier = SupplierCommissionRows(0)
                    txtSupplierProductCode.Text = IIf(drProdSupplier("SupplierProductCode") Is DBNull.Value, "", drProdSupplier("SupplierProductCode"))
                    chkDefault.Checked = IIf(drProdSupplier("bDefaultSupplier") Is DBNull.Value, False, drProdSupplier("bDefaultSupplier"))
                    chkActive.Checked = IIf(drProdSupplier("bActive") Is DBNull.Value, False, drProdSupplier("bActive"))
                    drProdSupplier = Nothing
                Else
                    ' With no link row and iSelectedOptionID equal to 1, the supplier section and
                    ' both flags start ticked.
                    If iSelectedOptionID = 1 Then
                        chkSupplier.Checked = True
                        chkActive.Checked = True
                        chkDefault.Checked = True
                    End If
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Reloads all datasets from the service and rebinds the form. BindData must come after every
    ''' load because it reads all the datasets. CalculateGP runs last, once the controls hold the
    ''' values.
    ''' </summary>
    Private Function LoadData()

        Try

            iProductID = iProductID
            iSupplierID = iSupplierID
            ' dEffectiveDate follows dDate, while the price list is requested with
            ' dSellingPriceEffectiveDate. bFuture goes to the service as 1 or 0.
            dEffectiveDate = dDate
            SetReleventPanels()
            mdsProductPrice = New DataSet
            mdsProductPrice.Merge(Common.oWS.ProductPriceSetUpList(iProductID, iSupplierID, dSellingPriceEffectiveDate, IIf(bFuture = True, 1, 0), cSession.DealerCode))

            ' Commission and supplier cost data are loaded only when a supplier is set. Otherwise
            ' the supplier panel is hidden.
            If Not (iSupplierID = 0) Then
                Call LoadCommissionData(iProductID)
                Call LoadProductSupplierCost()
                lnkSupplier.Text = sSupplier
            Else
                pnlSupplier.Visible = False
            End If

            Call LoadProductCashBack()
            Call LoadProductAverageCost(iProductID)

            Call BindData()
            Call CalculateGP()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try



    End Function

    ''' <summary>
    ''' Replaces mdsProductSupplierCost with the cost list for the current product, supplier and
    ''' dPurchaseCostEffectiveDate.
    ''' </summary>
    Private Function LoadProductSupplierCost()

        Try

            mdsProductSupplierCost = New DataSet
            ' CInt(True) is -1 in Visual Basic, so this call sends bFuture as -1 or 0.
            mdsProductSupplierCost.Merge(Common.oWS.ProductSupplierCostListForSetUp(iProductID, iSupplierID, dPurchaseCostEffectiveDate, CInt(bFuture), 0, cSession.DealerCode))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function
    ''' <summary>
    ''' Stores the cash back amount for the picker's date and sends the changes. It returns True on
    ''' success. The picker date is kept in dCashBackEffectiveDate before anything else runs.
    ''' </summary>
    Private Function SaveProductCashBackChanges()
        Try
            Dim dsChanges As DataSet
            Dim decCashBack As Decimal
            Dim dtCashBack As DataTable
            Dim dr As DataRow
            Dim newDR As DataRow

            dCashBackEffectiveDate = Format(dtpCashBack.Value, "dd/MMM/yyyy")


            dtCashBack = mdsProductCashBack.Tables("tblProductCashBack")

            ' Text that is not numeric saves as 0.
            If IsNumeric(txtCashBack.Text) Then
                decCashBack = txtCashBack.Text
            Else
                decCashBack = 0
            End If

            ' An Added row is the empty row that BindData created, so it is filled in directly.
            If dtCashBack.Rows(0).RowState = DataRowState.Added Then

                With dtCashBack.Rows(0)
                    .Item("Price") = decCashBack
                    .Item("EffectiveDate") = Format(dtpCashBack.Value, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With

            Else


                dr = dtCashBack.Rows(0)



                ' When the picker date differs from the stored row, the row for the new date is
                ' fetched into a new dataset, and it replaces the dataset whose row was read. That
                ' row gets the amount, or a new row is added when none exists for that date. An
                ' unchanged date just updates the current row.
                If dr("EffectiveDate") <> dtpCashBack.Value Then
                    mdsProductCashBack = New DataSet
                    mdsProductCashBack.Merge(Common.oWS.ProductCashBackSetUpList(dr.Item("ProductID"), Format(dtpCashBack.Value, "dd/MMM/yyyy"), 0, 1, cSession.DealerCode))
                    dtCashBack = mdsProductCashBack.Tables("tblProductCashBack")

                    If Not (dtCashBack.Rows.Count = 0) Then
                        dtCashBack.Rows(0)("Price") = decCashBack
                        dtCashBack.Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    Else
                        newDR = dtCashBack.NewRow
                        With newDR
                            .Item("ProductID") = iProductID
                            .Item("CountryID") = cSession.LogedInCountryID
                            .Item("PriceTypeID") = 1
                            .Item("Price") = decCashBack
                            .Item("EffectiveDate") = Format(dtpCashBack.Value, "dd/MMM/yyyy")
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        dtCashBack.Rows.Add(newDR)
                    End If

                Else
                    dr("Price") = decCashBack
                    dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If

            End If

            ' Changes are taken from whichever dataset mdsProductCashBack holds now, so after a
            ' date change only edits to the newly fetched dataset are sent.
            dsChanges = mdsProductCashBack.GetChanges()
            Common.oWS.ProductCashBackSave(dsChanges, cSession.DealerCode)
            SaveProductCashBackChanges = True

        Catch ex As Exception
            ' Errors are shown here and reported through the return value, so btnSave_Click stops
            ' before the remaining sections and the success message.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveProductCashBackChanges = False
        End Try
    End Function



End Class
