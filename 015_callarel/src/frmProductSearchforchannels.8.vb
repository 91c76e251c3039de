' Runs a product search and stores the result in two dataset fields. First it works out handset
' and tariff IDs from the product type, the option buttons and the related product. Then it picks
' one of three web service search methods, and an argument set, from the connect flag, the owning
' form and the dealer kind, and decompresses the returned bytes. Fields such as miSaleChannel and
' selectedConnectionType are overwritten along the way and keep their new values for later
' searches. Option Compare Text makes the string tests here, such as the duration checks,
' case-insensitive.
Option Compare Text

Imports callarel.Calritro.View.Common
Imports callarel.Calritro.View.Common.Common
Imports callarel.Calritro.View.Common.cSession
Imports callarel.Calritro.View.UserControls.ucConfigurableDataGridView
Imports callarel.Calritro.View.UserControls.ucCalritroCustomer

Imports calritrotoolbar.Calritro.View.Presenter
Imports callarel.Calritro.View
Imports callarel.Calritro.View.Presenter.Stock
Imports callarel.Calritro.View.Sale
Imports callarel.Calritro.View.Presenter.RepairOrder
Imports callarel.Calritro.View.Presenter.SalesDistribution
Imports callarel.Calritro.View.Presenter.CheckStock



Partial Public Class frmProductSearchForChannels
    Inherits frmBase

#Region " Private Methods "

    ''' <summary>
    ''' Every web service call gets the same core filters from the form's text boxes and combos,
    ''' plus session country, site and dealer code. The branches differ only in the method called
    ''' and in a few arguments: product type, supplier, include-inactive checkbox, dealer slot and
    ''' trailing extras.
    ''' </summary>
    Private Sub SearchedDataSet()
        Dim bBytes() As Byte
        Dim iUncompBytes, iCustomerID As Integer
        Try

            ' For type 0 the option buttons cross over. With optTariff checked, the handset combo
            ' supplies the handset ID and the tariff ID is 0. With optHandset checked it is the
            ' reverse, e.g. cboTariff value 57 gives handset 0 and tariff 57. Types 1 and 2 take
            ' miRelatedProductID as the tariff or the handset. Any other type, such as -1, assigns
            ' neither, so both fields keep whatever they held before.
            If miProductTypeID = 0 Then
                'Handset
                iProductHandsetID = IIf(optTariff.Checked = True, cboHandset.SelectedValue, 0)
                iProductTariffID = IIf(optHandset.Checked = True, cboTariff.SelectedValue, 0)
            ElseIf miProductTypeID = 1 Then
                'Tariff
                iProductHandsetID = 0
                iProductTariffID = miRelatedProductID
            ElseIf miProductTypeID = 2 Then
                'Handset
                iProductHandsetID = miRelatedProductID
                iProductTariffID = 0
            End If

            ' And evaluates all three tests. Only a tariff search opened from
            ' frmDealerConnectionRegistrationManually with channel All is narrowed to
            ' Distribution. The field itself is overwritten, so later searches on this form also
            ' go out as Distribution.
            If miProductTypeID = 1 And miSaleChannel = mCommon.SaleOrderChannel.All And TypeOf (CalritroOwner) Is frmDealerConnectionRegistrationManually Then
                miSaleChannel = mCommon.SaleOrderChannel.Distribution
            End If

            ' A customer ID is sent only when the owner is frmSaleDistribution and a sale customer
            ' row is present; otherwise it stays 0.
            If TypeOf (CalritroOwner) Is frmSaleDistribution AndAlso Not (drSaleCustomer Is Nothing) Then
                iCustomerID = drSaleCustomer("CustomerID")

            End If
            ' The connect path passes miProductTypeID without clamping and sends miDealerID in the
            ' dealer slot. In this and every call, a blank or "0" duration is sent as -1 and any
            ' other text is passed as typed, e.g. "24" goes as "24" and "" as -1.
            If bForConnect Then
                bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, miProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, miDealerID, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
            Else

                Dim iProductTypeID As Integer

                ' The clamp affects only the product type argument. The supplier test still sees
                ' the raw value: type -1 sends the supplier combo value with type 0, while type 1
                ' sends supplier 0.
                If miProductTypeID < 0 Then
                    iProductTypeID = 0
                Else
                    iProductTypeID = miProductTypeID
                End If


                ' selectedConnectionType is the product type argument only in the final non-FC
                ' call. It becomes 1 for tariff searches and is otherwise left as it was.
                If miProductTypeID = 1 Then
                    'tariff search 
                    selectedConnectionType = 1
                End If

                ' The product map and repair order owners read chkIncludeinactive1 instead of
                ' chkIncludeinactive and pass -1 in the dealer slot.
                If TypeOf (CalritroOwner) Is frmProductMap Then
                    bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive1.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -1, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                    ' The SupplierProductCode column is shown only when a supplier is chosen. This
                    ' runs after the call, so a failed search leaves the column as it was.
                    If cboSupplier.SelectedValue = 0 Then
                        With dgvDetails
                            .Columns("SupplierProductCode").Visible = False
                        End With
                    Else
                        With dgvDetails
                            .Columns("SupplierProductCode").Visible = True
                        End With
                    End If

                ElseIf TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                    ' The repair order owner always sends product type 0, whatever miProductTypeID
                    ' holds, and its results are narrowed to ProductTypeID 10 after decompression.
                    bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive1.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, 0, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -1, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                ElseIf TypeOf (CalritroOwner) Is frmTariffChange Then
                    ' The tariff change owner adds iConnectionTypeID and bPripay as trailing
                    ' arguments, as does the non-FC fallback call further down.
                    bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -1, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode, iConnectionTypeID, bPripay)
                ElseIf mbFulfillments Then

                    ' Fulfilment searches pin the supplier to mTPointSupplierID, ignoring the
                    ' supplier combo, and pass -2 in the dealer slot where the other owner
                    ' branches pass -1.
                    bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), mTPointSupplierID, "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -2, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                ElseIf misNetDealer Then

                    ' Net dealer searches use ProductSearchChannelForNetDelaers with imNetDealerID
                    ' and mSaleDate ahead of the fulfilment site. FC dealers also send
                    ' mExchangeRate after the site, where other dealers send 0D.
                    If mIsFCDealer Then
                        bBytes = oWS.ProductSearchChannelForNetDelaers(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, imNetDealerID, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, mSaleDate, miFulfillmentSiteID, mExchangeRate, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                    Else
                        bBytes = oWS.ProductSearchChannelForNetDelaers(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, imNetDealerID, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, mSaleDate, miFulfillmentSiteID, 0D, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                    End If

                Else
                    ' The remaining FC-dealer search uses ProductSearchWithFCColumn with a fixed
                    ' date literal in the sale date slot. Its exchange rate comes before the
                    ' fulfilment site, the reverse of the net dealer call order.
                    If mIsFCDealer Then
                        bBytes = oWS.ProductSearchWithFCColumn(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, iProductTypeID, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -1, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, #1/1/2500#, mExchangeRate, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode)
                    Else
                        ' Here the product type argument is selectedConnectionType rather than
                        ' iProductTypeID, so a tariff search sends 1 and other types send the
                        ' field's previous value.
                        bBytes = oWS.ProductSearchChannelByte(IIf(miProductTypeID = 0, txtName.Text.Trim(), txtHTName.Text.Trim()), IIf(miProductTypeID = 0, txtProductCode.Text.Trim(), txtHTProductCode.Text.Trim()), Trim(txtManufacturer.Text), IIf(miProductTypeID = 0 Or miProductTypeID = -1, cboSupplier.SelectedValue, 0), "", IIf(chkIncludeinactive.Checked = True, 1, 0), 0, IIf(miProductTypeID = 0, cboProductCategory.SelectedValue, cboHTProductCategory.SelectedValue), Trim(txtBarCode.Text), Trim(txtDescription.Text), cboDepartment.SelectedValue, Trim(txtAttribute.Text), cSession.LogedInCountryID, cSession.LogedInSiteID, iProductHandsetID, iProductTariffID, selectedConnectionType, miSaleChannel, miStockSiteID, IIf((txtDuration.Text.Trim() = "" Or txtDuration.Text.Trim() = "0"), -1, txtDuration.Text), cboManufacturer.SelectedValue, cmoNetwork.SelectedValue, IIf(miProductTypeID = 0, 0, cboServiceProvider.SelectedValue), 0, miPriceTypeID, miConnectionDefinitionID, mbIsSharerTariff, cboTariffType.SelectedIndex, -1, txtTrackableNo.Text.Trim(), cboBusinessType.SelectedValue, miFulfillmentSiteID, chkPurchasedByCustomer.Checked, dtpFromDate.Value, dtpToDate.Value, iCustomerID, cSession.DealerCode, iConnectionTypeID, bPripay)
                    End If
                End If
            End If

            ' Each field is filled by its own DecompressDataSet call on the same bytes.
            ' iUncompBytes is never assigned in this method, so it goes in as 0.
            mdsProductDetails = mCommon.DecompressDataSet(bBytes, iUncompBytes)
            dtTempSearch = mCommon.DecompressDataSet(bBytes, iUncompBytes)
            If TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                ' RowFilter narrows only the first table's DefaultView. Rows with other type IDs
                ' stay in the table, and code reading the table directly still sees them.
                mdsProductDetails.Tables(0).DefaultView.RowFilter = "ProductTypeID = 10"
                dtTempSearch.Tables(0).DefaultView.RowFilter = "ProductTypeID = 10"

            End If
        Catch ex As Exception
            ' Any failure ends the method at this point. If it happens before decompression, both
            ' dataset fields keep the previous search results.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
