' Builds the product search grid's columns and loads the lookup data used by the search, adjusting
' both to the form's state: the multi-select flag, the product type, the sale channel, the
' fulfilment and connect flags, and the type of the owning form. CreateGridColumnStyle sets the
' selection behaviour of dgvDetails and adds its columns. Price columns also depend on a
' user-right check. LoadLookUps and LoadLookUpAll are two ways to fill mdsLookUps: the first makes
' one service call per list, and the second makes a single combined call, caches the manufacturer
' list in the session and also prepares the serialised-stock reference array. Each list gets an
' "<< All >>" entry with ID 0 in first position. Dealer returns skip the column and lookup work.
' Errors are shown in a message box and not rethrown.
Imports Calritro.View.Common
Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    ''' <summary>
    ''' Columns are bound by data property name because auto-generation is switched off. The column
    ''' collection is cleared first, so calling this again rebuilds the grid instead of appending to
    ''' it.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            ' With multi-select on, cell selection is used and row headers are hidden. The
            ' exception is an owning sale distribution form whose supplier-confirmed checkbox is
            ' visible: that case falls back to single full-row selection, even though the Selected
            ' checkbox column is still added.
            If Me.mbWithMultipleSelect Then
                If TypeOf (Me.CalritroOwner) Is callarel.frmSaleDistribution AndAlso _
                    CType(Me.CalritroOwner, callarel.frmSaleDistribution).chkSupplierConfirmed.Visible = True Then
                    dgvDetails.RowHeadersVisible = True
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                Else
                    dgvDetails.RowHeadersVisible = False
                    dgvDetails.MultiSelect = True
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
            Else
                dgvDetails.RowHeadersVisible = True
                dgvDetails.MultiSelect = False
                dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End If

            With dgvDetails.Columns
                .Clear()
                If Me.mbWithMultipleSelect = True Then
                    ' The Boolean argument is False here, as it is for Quantity and for prices
                    ' when the user holds the right. The display-only columns pass True.
                    .Add(mCommon.AddDataGridViewColumn("", "Selected", 20, DataGridViewContentAlignment.TopCenter, False, GridColumnType.BoolColumn))
                End If
                ' For dealer returns no columns are added beyond the optional Selected column.
                If Me.mbIsDealerReturn Then

                Else
                    ' Virtual inventory gets wider code and name columns (125 and 325). The
                    ' supplier code column is added only for a product-map owner or for
                    ' fulfilments.
                    If Me.miProductTypeID = 2 Then 'Virtual Inv
                        .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 125, , True))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 325, , True))

                        If TypeOf (Me.CalritroOwner) Is callarel.frmProductMap Or Me.mbFulfillments Then
                            .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 100, , True))
                        End If

                    Else
                        ' For other product types the code column is narrower (100). Any supplier
                        ' code column sits between code and name, and the name column is 230 wide.
                        .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, , True))
                        'If product is from TPoint only and mTPointSupplierID > 0 then add SupplierProductCode 
                        If Me.miSaleChannel = mCommon.SaleOrderChannel.Distribution And mTPointSupplierID > 0 Then
                            .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 100, , True))
                        ElseIf TypeOf (Me.CalritroOwner) Is callarel.frmProductMap Or Me.mbFulfillments Then
                            .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 100, , True))
                        End If
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 230, , True))
                    End If

                    ' Product type 0 has no Description column. For retail fulfilments it shrinks
                    ' to 115 to leave room for the local stock column added further down.
                    If Me.miProductTypeID <> 0 Then
                        If mbFulfillments = True And miSaleChannel = mCommon.SaleOrderChannel.Retail Then
                            .Add(mCommon.AddDataGridViewColumn("Description", "Description", 115, , True))
                        Else
                            .Add(mCommon.AddDataGridViewColumn("Description", "Description", 150, , True))
                        End If
                    End If
                    ' Virtual inventory gets a wider category column (230) because none of the
                    ' stock or price columns that follow are added for it.
                    If Me.miProductTypeID = 2 Then 'Virtual Inv
                        .Add(mCommon.AddDataGridViewColumn("Product Category", "ProductCategory", 230, , True))
                    Else
                        .Add(mCommon.AddDataGridViewColumn("Product Category", "ProductCategory", 150, , True))
                    End If

                    ' When bForConnect is set, only the despatched quantity is shown here, with no
                    ' stock, quantity or price columns.
                    If Me.miProductTypeID <> 2 Then 'Virtual Inv
                        If bForConnect = True Then
                            .Add(mCommon.AddDataGridViewColumn("Despatched Qty", "DispatchedQty", 100, DataGridViewContentAlignment.TopCenter, True))
                        Else
                            If TypeOf (Me.CalritroOwner) Is callarel.frmSaleDistribution Then
                                ' An editable quantity column bound to SelectedQty with a "#0"
                                ' format. It is added only when the owner is a sale distribution
                                ' form.
                                .Add(mCommon.AddDataGridViewColumn("Quantity", "SelectedQty", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "#0", , , , , DataGridViewColumnSortMode.Automatic, 0, , False, -1, True, 8))
                            End If

                            ' Fulfilments drop the stock and on-order columns. A retail fulfilment
                            ' instead shows a "Local Available Stock" column bound to the same
                            ' QtyInStock field.
                            If mbFulfillments = False Then

                                .Add(mCommon.AddDataGridViewColumn("Available Stock", "QtyInStock", 60, DataGridViewContentAlignment.TopCenter, True))
                                .Add(mCommon.AddDataGridViewColumn("Qty On Order", "QtyOnOrder", 60, DataGridViewContentAlignment.TopCenter, True))
                            End If

                            If mbFulfillments = True And miSaleChannel = mCommon.SaleOrderChannel.Retail Then
                                .Add(mCommon.AddDataGridViewColumn("Local Available Stock", "QtyInStock", 60, DataGridViewContentAlignment.TopCenter, True))
                            End If

                            ' Foreign-currency dealers get two price columns, one in the session
                            ' currency and one in mSFCCurrencySymbol. For all dealers, the
                            ' user-right result decides the Boolean flag on the price columns.
                            If mIsFCDealer = True Then
                                If frmUserRightsValidate.VerifyUserRight(1001, 2, cSession.LogedInEmployeeID, False) = True Then
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 70, DataGridViewContentAlignment.TopRight, False, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price (" & mSFCCurrencySymbol & ")", "FCPrice", 80, DataGridViewContentAlignment.TopRight, False, GridColumnType.TextColumn, mSFCCurrencySymbol & " #0.00"))
                                Else
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 70, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price (" & mSFCCurrencySymbol & ")", "FCPrice", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, mSFCCurrencySymbol & " #0.00"))
                                End If
                            Else
                                If frmUserRightsValidate.VerifyUserRight(1001, 2, cSession.LogedInEmployeeID, False) = True Then
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 80, DataGridViewContentAlignment.TopRight, False, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                                Else
                                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                                End If
                            End If
                        End If
                    End If

                    ' Last-selling-price columns appear only for a sale distribution owner when
                    ' purchased-by-customer is checked. Foreign-currency dealers also get the
                    ' converted price.
                    If TypeOf (Me.CalritroOwner) Is callarel.frmSaleDistribution AndAlso chkPurchasedByCustomer.Checked = True Then
                        If (mIsFCDealer = True) Then
                            .Add(mCommon.AddDataGridViewColumn("Last Selling Price", "LastSellingPrice", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                            .Add(mCommon.AddDataGridViewColumn("Last Selling Price (" & mSFCCurrencySymbol & ")", "FCLastSellingPrice", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, mSFCCurrencySymbol & " #0.00"))
                        Else
                            .Add(mCommon.AddDataGridViewColumn("Last Selling Price", "LastSellingPrice", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                        End If
                    End If

                    ' The Active column is added only for product type 0.
                    If Me.miProductTypeID = 0 Then
                        .Add(mCommon.AddDataGridViewColumn("Active", "bIsActive", 50, DataGridViewContentAlignment.TopCenter, True, GridColumnType.BoolColumn))
                    End If
                End If
            End With
        Catch DbEx As Exception
            ' If an error occurs, the grid keeps whatever columns were added before the failure.
            mCommon.MsgBox(DbEx.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Each service list gets an "&lt;&lt; All &gt;&gt;" row with ID 0 inserted at index 0 before
    ''' being merged into mdsLookUps, so that row appears first.
    ''' </summary>
    Private Sub LoadLookUps()
        Try
            If Me.mbIsDealerReturn Then

            Else
                Dim dsTemp As DataSet
                Dim drTemp As DataRow
                Dim iSupplierID As Integer

                dsTemp = Common.oWS.ManufacturerList(0, cSession.DealerCode)
                drTemp = dsTemp.Tables("tblManufacturer").NewRow
                drTemp("Name") = mCommon.TranslateText("<< All >>")
                drTemp("ManufacturerID") = 0
                dsTemp.Tables("tblManufacturer").Rows.InsertAt(drTemp, 0)
                mdsLookUps.Merge(dsTemp)

                ' The locals are reset after each merge so that the next list starts from fresh
                ' variables.
                drTemp = Nothing
                dsTemp = Nothing

                ' Product types 2 and 3 always request network 0 and ignore miNetworkID. B2B and
                ' call-centre wizard owners use the overload that takes the extra True argument.
                If Me.miProductTypeID = 2 Or Me.miProductTypeID = 3 Then
                    If TypeOf (Me.CalritroOwner) Is callarel.frmB2BConnectionWizard Or TypeOf (CalritroOwner) Is callarel.frmCallCentreConnectionWizard Then
                        dsTemp = Common.oWS.NetworkSelect(0, True, cSession.DealerCode)
                    Else
                        dsTemp = Common.oWS.NetworkSelect(0, cSession.DealerCode)
                    End If
                Else
                    If TypeOf (Me.CalritroOwner) Is callarel.frmB2BConnectionWizard Or TypeOf (CalritroOwner) Is callarel.frmCallCentreConnectionWizard Then
                        dsTemp = Common.oWS.NetworkSelect(Me.miNetworkID, True, cSession.DealerCode)
                    Else
                        dsTemp = Common.oWS.NetworkSelect(Me.miNetworkID, cSession.DealerCode)
                    End If
                End If
                ' The "<< All >>" network row is added only for type 0, or for type 1 when no
                ' network is fixed. A preset network therefore offers no "All" choice.
                If Me.miProductTypeID = 0 Or (Me.miProductTypeID = 1 And Me.miNetworkID = 0) Then
                    drTemp = dsTemp.Tables("tblNetwork").NewRow
                    drTemp("NetworkID") = 0
                    drTemp("Name") = mCommon.TranslateText("<< All >>")
                    dsTemp.Tables("tblNetwork").Rows.InsertAt(drTemp, 0)
                End If

                ' dtNetwork is kept so that the default service provider of the selected network
                ' can be read below.
                dtNetwork = dsTemp.Tables("tblNetwork")

                mdsLookUps.Merge(dsTemp)
                drTemp = Nothing
                dsTemp = Nothing

                ' Type 0 loads suppliers, passing -1. Every other type loads service providers
                ' instead.
                If Me.miProductTypeID = 0 Then
                    dsTemp = Common.oWS.SupplierList(-1, cSession.DealerCode)
                    drTemp = dsTemp.Tables("tblSupplier").NewRow
                    drTemp("SupplierID") = 0
                    drTemp("Name") = mCommon.TranslateText("<< All >>")
                    dsTemp.Tables("tblSupplier").Rows.InsertAt(drTemp, 0)
                    mdsLookUps.Merge(dsTemp)
                    drTemp = Nothing
                    dsTemp = Nothing
                Else
                    iSupplierID = 0
                    ' For type 1 with a network, the provider comes from that network's
                    ' DefaultServiceProviderID, and DBNull becomes 0. For example, network 5 with
                    ' provider 12 requests provider 12 and gets no "All" row. If the network row
                    ' is missing, the indexed Select throws, and the catch skips the remaining
                    ' lists.
                    If Me.miProductTypeID = 1 And Me.miNetworkID > 0 Then
                        iSupplierID = IIf(IsDBNull(dtNetwork.Select("NetworkID =" & Me.miNetworkID)(0)("DefaultServiceProviderID")), 0, dtNetwork.Select("NetworkID =" & Me.miNetworkID)(0)("DefaultServiceProviderID"))
                    End If
                    dsTemp = Common.oWS.ServiceProviderList(iSupplierID, cSession.DealerCode)
                    ' The "All" row is added only when no specific provider was requested.
                    If iSupplierID = 0 Then
                        drTemp = dsTemp.Tables("tblSupplier").NewRow
                        drTemp("SupplierID") = 0
                        drTemp("Name") = mCommon.TranslateText("<< All >>")
                        dsTemp.Tables("tblSupplier").Rows.InsertAt(drTemp, 0)
                    End If
                    mdsLookUps.Merge(dsTemp)
                    drTemp = Nothing
                    dsTemp = Nothing
                End If

                ' The department and business type lists follow the same pattern: fetch, prepend
                ' "<< All >>" with ID 0, then merge.
                dsTemp = Common.oWS.DepartmentList(cSession.DealerCode)
                drTemp = dsTemp.Tables("tblDepartment").NewRow
                drTemp("DepartmentID") = 0
                drTemp("Name") = mCommon.TranslateText("<< All >>")
                dsTemp.Tables("tblDepartment").Rows.InsertAt(drTemp, 0)
                mdsLookUps.Merge(dsTemp)
                drTemp = Nothing
                dsTemp = Nothing

                dsTemp = Common.oWS.BusinessTypeList(0, cSession.DealerCode)
                drTemp = dsTemp.Tables("tblBusinessType").NewRow
                drTemp("BusinessTypeID") = 0
                drTemp("Name") = mCommon.TranslateText("<< All >>")
                dsTemp.Tables("tblBusinessType").Rows.InsertAt(drTemp, 0)
                mdsLookUps.Merge(dsTemp)
                drTemp = Nothing
                dsTemp = Nothing
            End If
        Catch DbEx As Exception
            mCommon.MsgBox(DbEx.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads in one service call the lookups that LoadLookUps fetches separately, then builds
    ''' btArrayMain for serialised stock.
    ''' </summary>
    Private Sub LoadLookUpAll()
        Try
            If Not Me.mbIsDealerReturn Then
                Dim dsTemp As DataSet
                Dim bIsB2B As Boolean = False
                Dim referenceType() As Calritro.View.Common.wsReference.ReferenceDataType
                Dim listRefTypes As List(Of Calritro.View.Common.wsReference.ReferenceData)
                Dim btArray() As Calritro.View.Common.wsReference.ReferenceData
                Dim newRefdata As Calritro.View.Common.wsReference.ReferenceData

                If TypeOf (Me.CalritroOwner) Is callarel.frmB2BConnectionWizard Or TypeOf (CalritroOwner) Is callarel.frmCallCentreConnectionWizard Then
                    bIsB2B = True
                End If

                ' The manufacturer list is requested only while the session cache is empty, so
                ' later searches reuse cSession.ManufacturerList.
                If cSession.ManufacturerList Is Nothing Then
                    bLoadManufacturerList = True
                Else
                    bLoadManufacturerList = False
                End If
                dsTemp = Common.oWS.ProductSearchForChannelsLookUp(Me.miProductTypeID, bIsB2B, Me.miNetworkID, bLoadManufacturerList, cSession.DealerCode.ToString().Trim())
                If Not dsTemp Is Nothing Then
                    If Not dsTemp.Tables("tblProductCategory") Is Nothing Then
                        ' Categories are copied into dtProductCategories and removed before the
                        ' merge, so mdsLookUps does not receive that table.
                        Me.dtProductCategories = dsTemp.Tables("tblProductCategory").Copy
                        dsTemp.Tables.Remove("tblProductCategory")
                    End If
                    ' The cache is built from a copy, so it stays separate from the table merged
                    ' into mdsLookUps.
                    If bLoadManufacturerList AndAlso dsTemp.Tables("tblManufacturer") IsNot Nothing Then
                        cSession.ManufacturerList = New DataSet()
                        cSession.ManufacturerList.Merge(dsTemp.Tables("tblManufacturer").Copy())
                    End If
                    mdsLookUps.Merge(dsTemp)
                End If

                ' GetReferenceData fills cSession.ReferenceData for the serialised-stock type.
                ' TryGetValue then leaves listRefTypes as Nothing if no entry exists.
                referenceType = New Calritro.View.Common.wsReference.ReferenceDataType() {Calritro.View.Common.wsReference.ReferenceDataType.SerialisedStock}
                Common.GetReferenceData(referenceType)
                listRefTypes = Nothing
                cSession.ReferenceData.TryGetValue(Calritro.View.Common.wsReference.ReferenceDataType.SerialisedStock, listRefTypes)

                ' ReDim takes an upper bound, so the array holds the count plus one slot. With 3
                ' items the array runs from index 0 to 3, the items are copied to indexes 1 to 3,
                ' and index 0 holds the "All" entry.
                ReDim btArray(CheckNullAndReturnArraySize(listRefTypes))

                newRefdata = New Calritro.View.Common.wsReference.ReferenceData
                newRefdata.ID = 0
                newRefdata.Name = mCommon.TranslateText("<< All >>")
                newRefdata.DataType = Calritro.View.Common.wsReference.ReferenceDataType.SerialisedStock

                If listRefTypes IsNot Nothing Then
                    listRefTypes.CopyTo(0, btArray, 1, listRefTypes.Count)
                End If
                ' The "<< All >>" entry with ID 0 always occupies index 0, whether or not any
                ' reference data was found.
                btArray.SetValue(newRefdata, 0)
                btArrayMain = btArray
            End If
        Catch DbEx As Exception
            mCommon.MsgBox(DbEx.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for Nothing, which as a ReDim upper bound leaves exactly one slot for the "All"
    ''' entry. After an error message it falls through and returns the default, 0.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of Calritro.View.Common.wsReference.ReferenceData)) As Integer
        Try
            If value Is Nothing Then
                Return 0
            Else
                Return value.Count
            End If
        Catch DbEx As Exception
            mCommon.MsgBox(DbEx.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
End Class
