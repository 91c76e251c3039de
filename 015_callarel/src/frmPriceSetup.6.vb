' Saves the edits made on the price setup form back through Common.oWS, in three independent
' paths. Supplier cost saving updates or adds the product–supplier link, writes the cost into
' mdsProductSupplierCost, merges both tables and sends only the changed rows. Selling price saving
' either fills a not-yet-saved price row, edits a server row that already exists for the chosen
' date, or adds a new dated row to mdsProductPrice. Handset tariff commission saving refreshes the
' commission elements for the chosen date, copies the tariff text boxes onto the commission rows
' by position, checks that the elements still line up, then saves and triggers a commission
' recalculation. Each method catches exceptions and shows them in a message box rather than
' rethrowing.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmPriceSetup
    Inherits frmBase

#Region "Save Product Price Details"
    Private Function SaveProductSupplierCostChanges()
        Try
            Dim dsSupplier As New DataSet
            ' Merging into a fresh DataSet gives a local copy of the supplier links that can be
            ' edited and later merged into the cost dataset for saving.
            dsSupplier.Merge(Common.oWS.ProductSupplierList(iProductID, cSession.DealerCode))

            ''Set the effective date for history purpouses
            dPurchaseCostEffectiveDate = Format(dtpPurchasePrice.Value, "dd/MMM/yyyy")


            Dim drProductSupp As DataRow, blnNewRow As Boolean
            Dim tProductSupplierCost As DataTable
            tProductSupplierCost = mdsProductSupplierCost.Tables("tblProductSupplierCost")

            Dim iProductSupplierID As Integer = 0
            Dim tProductSupp As DataTable
            tProductSupp = dsSupplier.Tables("tblProductSupplier")
            Dim dr As DataRow()
            ' The result array is taken before CheckDefaultSupplier runs, so the branch below
            ' works on the rows matched here.
            dr = tProductSupp.Select("ProductID = " & iProductID & "AND SupplierID = " & iSupplierID)
            CheckDefaultSupplier(tProductSupp, iProductID, iSupplierID)


            ' An existing link is edited in place and keeps its ProductSupplierID, which the cost
            ' rows below need. Otherwise a new link row is added and blnNewRow records that it has
            ' no ID yet.
            If dr.Length <> 0 Then
                iProductSupplierID = dr(0)("ProductSupplierID")
                dr(0)("SupplierProductCode") = txtSupplierProductCode.Text
                dr(0)("CountryID") = cSession.LogedInCountryID
                dr(0)("bDefaultSupplier") = chkDefault.Checked
                dr(0)("bActive") = chkActive.Checked
                dr(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            Else
                Dim supnewrow As DataRow = tProductSupp.NewRow
                With supnewrow
                    .Item("ProductID") = iProductID
                    .Item("SupplierID") = iSupplierID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("SupplierProductCode") = txtSupplierProductCode.Text
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("bDefaultSupplier") = chkDefault.Checked
                    .Item("bActive") = chkActive.Checked
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                tProductSupp.Rows.Add(supnewrow)
                blnNewRow = True
            End If

            ' An Added first row means no cost has been saved yet for this supplier, so that row
            ' is filled directly. ProductSupplierID is only set when the link already existed.
            If tProductSupplierCost.Rows(0).RowState = DataRowState.Added Then
                tProductSupplierCost.Rows(0)("Cost") = CDec(IIf(txtSupplierProductCost.Text.Trim = "", 0, txtSupplierProductCost.Text))
                tProductSupplierCost.Rows(0)("EffectiveDate") = Format(dtpPurchasePrice.Value, "dd/MMM/yyyy")
                If blnNewRow = False Then
                    tProductSupplierCost.Rows(0)("ProductSupplierID") = iProductSupplierID

                End If
                tProductSupplierCost.Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            Else
                drProductSupp = tProductSupplierCost.Rows(0)
                ' If the picker date differs from the loaded row's date, the cost list is reloaded
                ' for the picked date. A row found for that date gets the new cost; otherwise a
                ' new dated row is added, so the earlier cost is kept as history. With the same
                ' date, the current row is edited in place.
                If drProductSupp("EffectiveDate") <> dtpPurchasePrice.Value Then
                    mdsProductSupplierCost = New DataSet
                    mdsProductSupplierCost.Merge(Common.oWS.ProductSupplierCostListForSetUp(iProductID, iSupplierID, dtpPurchasePrice.Value, 0, 1, cSession.DealerCode))

                    ' The New DataTable is replaced on the next line. From here on,
                    ' tProductSupplierCost points at the table inside the reloaded dataset.
                    tProductSupplierCost = New DataTable
                    tProductSupplierCost = mdsProductSupplierCost.Tables("tblProductSupplierCost")

                    If tProductSupplierCost.Rows.Count <> 0 Then
                        tProductSupplierCost.Rows(0)("Cost") = CDec(IIf(txtSupplierProductCost.Text.Trim = "", 0, txtSupplierProductCost.Text))

                    Else
                        Dim row As DataRow = tProductSupplierCost.NewRow
                        With row
                            .Item("CountryID") = 1
                            .Item("Cost") = CDec(IIf(txtSupplierProductCost.Text.Trim = "", 0, txtSupplierProductCost.Text))
                            .Item("EffectiveDate") = Format(dtpPurchasePrice.Value, "dd/MMM/yyyy")
                            If blnNewRow = False Then
                                .Item("ProductSupplierID") = iProductSupplierID
                            End If
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        tProductSupplierCost.Rows.Add(row)

                    End If
                Else
                    ' Same effective date, so only the cost and the editing employee change on the
                    ' loaded row.
                    drProductSupp("Cost") = CDec(IIf(txtSupplierProductCost.Text.Trim = "", 0, txtSupplierProductCost.Text))
                    drProductSupp("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If
            End If
            ' Merging the supplier table in lets one GetChanges call collect both the link edits
            ' and the cost edits. A new link is flagged to the service through blnNewRow.
            mdsProductSupplierCost.Merge(tProductSupp)


            Dim ds As DataSet
            ' GetChanges returns Nothing when no row was added or modified, and the service call
            ' is then skipped.
            ds = mdsProductSupplierCost.GetChanges
            If Not ds Is Nothing Then
                Common.oWS.ProductSupplierSave(ds, blnNewRow, iSupplierID, cSession.DealerCode)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Passes the date and product straight to the service and returns its dataset. If the call
    ''' throws, the message is shown and the function returns Nothing.
    ''' </summary>
    Private Function CheckNewEffectiveDate(ByVal dtSelectedDate As Date, ByVal iiProductID As Integer) As DataSet
        Try
            Return Common.oWS.ProductPriceCheckEffectiveDate(dtSelectedDate, iiProductID, 1, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function UpdateNewSellingPrice(ByVal dsfound As DataSet)
        Try
            ' Only the rows changed by the caller are sent. Here that is the single found row
            ' whose SellingPrice and PriceTypeID were set.
            Dim dsToSave As DataSet = dsfound.GetChanges()
            Common.oWS.ProductPriceCountrySave(dsToSave, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function SaveProductPriceChanges()

        Try
            ' Formatting to a day string and converting back strips the time, as for the purchase
            ' cost date.
            dSellingPriceEffectiveDate = Format(dtpPriceDate.Value, "dd/MMM/yyyy")

            Dim drProductPriceSeLliing As DataRow, dsSave As DataSet
            drProductPriceSeLliing = mdsProductPrice.Tables("tblProductPriceCountry").Rows(0)

            ' An Added row means this product has no saved selling price yet, so the new row
            ' loaded with the form is filled and saved as it is.
            If drProductPriceSeLliing.RowState = DataRowState.Added Then
                With drProductPriceSeLliing
                    .Item("sellingPrice") = CDec(IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text))
                    .Item("EffectiveDate") = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
            Else
                ' An empty text box counts as a price of 0. Any other text is converted implicitly
                ' and throws on non-numeric input, which the Catch below reports.
                Dim decSellingPrice As Decimal = IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text)
                Dim dtSelectedDate As Date = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
                Dim dsFound As DataSet
                dsFound = CheckNewEffectiveDate(dtSelectedDate, iProductID)
                ' When the server already holds a price for this exact date, that row is edited
                ' and saved through UpdateNewSellingPrice, and the function exits before
                ' mdsProductPrice is saved. If the new price equals the loaded row's price,
                ' nothing is edited and control falls through to the general save.
                If dsFound.Tables("tblProductPriceCountry").Rows.Count <> 0 Then
                    If decSellingPrice <> drProductPriceSeLliing.Item("SellingPrice") Then
                        dsFound.Tables("tblProductPriceCountry").Rows(0).Item("SellingPrice") = decSellingPrice
                        dsFound.Tables("tblProductPriceCountry").Rows(0).Item("PriceTypeID") = 1
                        UpdateNewSellingPrice(dsFound)
                        Exit Function
                    End If
                Else
                    ' No price exists at the chosen date, so a new row is added rather than
                    ' overwriting the loaded one. This keeps each dated price as its own row.
                    Dim drNewProdPrice As DataRow = mdsProductPrice.Tables("tblProductPriceCountry").NewRow
                    With drNewProdPrice
                        .Item("ProductID") = iProductID
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("PriceTypeID") = 1
                        .Item("sellingPrice") = decSellingPrice
                        .Item("EffectiveDate") = dtSelectedDate
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    mdsProductPrice.Tables("tblProductPriceCountry").Rows.Add(drNewProdPrice)
                End If
            End If


            ' Sends only added or modified rows. Nothing is sent when nothing changed.
            dsSave = mdsProductPrice.GetChanges

            If Not dsSave Is Nothing Then
                Common.oWS.ProductPriceCountrySave(dsSave, cSession.DealerCode)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Save Handset Tariff Commission Data"
    ''' <summary>
    ''' Returns True when the commission rows were accepted, and False when no commission elements
    ''' exist, when the elements no longer match the rows, or after an exception.
    ''' NoCategoryCommision is set True only for the no-elements case, so the caller can tell that
    ''' case apart.
    ''' </summary>
    Private Function SaveHandSetTariffCommissionData(ByRef NoCategoryCommision As Boolean) As Boolean
        Try
            Dim bRet As Boolean = True, iProductSupplierID As Integer, blnNewRow As Boolean
            NoCategoryCommision = False 'Set Default Value

            'set effectivedate for history purpouses
            Dim tempeffectivedate As DateTime = dTariffEffectiveDate
            ' The previous date is kept in tempeffectivedate so every no-elements exit can put
            ' dTariffEffectiveDate back. A save that returns False then leaves the form's date
            ' unchanged.
            dTariffEffectiveDate = dtpTariffDate.Value

            Dim tProductSupplier As DataTable
            tProductSupplier = mdsHandSetTariffCommission.Tables("tblProductSupplier")

            Dim tProductCategoryCommissionEle As DataTable
            tProductCategoryCommissionEle = mdsHandSetTariffCommission.Tables("tblProductCategoryCommission")

            Dim tHandSetTariffCommissionCountry As DataTable
            tHandSetTariffCommissionCountry = mdsHandSetTariffCommission.Tables("tblHandsetTariffCommissionCountry")

            ' Finds the supplier link for the tariff. If there is none, a non-default, inactive
            ' link row is added and blnNewRow tells the save call that the link is new.
            Dim drProductSupp As DataRow() = tProductSupplier.Select("ProductID = " & iTariffID & "AND SupplierID = " & iSupplierID)
            If drProductSupp.Length <> 0 Then
                iProductSupplierID = drProductSupp(0)("ProductSupplierID")
            Else
                Dim supprow As DataRow = tProductSupplier.NewRow
                With supprow
                    .Item("ProductID") = iProductID
                    .Item("SupplierID") = iSupplierID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("SupplierProductCode") = txtSupplierProductCode.Text
                    .Item("bDefaultSupplier") = 0
                    .Item("bActive") = 0
                End With
                tProductSupplier.Rows.Add(supprow)
                blnNewRow = True
            End If

            ' An Added first commission row means no commission has been saved yet for this
            ' handset and tariff. Otherwise the saved commissions for the chosen date are
            ' reloaded.
            If tHandSetTariffCommissionCountry.Rows(0).RowState = DataRowState.Added Then

                Dim effdate As Date = dtpTariffDate.Value
                Dim dsCatEle As DataSet = Common.oWS.ProductCategoryCommissionListByProduct(cSession.LogedInCountryID, iSupplierID, 0, effdate, iTariffID, False, cSession.DealerCode)

                ' A missing dataset and an empty element table are handled alike: nothing is saved
                ' and the caller is told that no category commission exists.
                If dsCatEle Is Nothing Then 'If database does not return any Category Element Then do not save new data 
                    NoCategoryCommision = True
                    dTariffEffectiveDate = tempeffectivedate
                    Return False
                Else
                    If dsCatEle.Tables("tblProductCategoryCommissionElement").Rows.Count = 0 Then
                        NoCategoryCommision = True
                        dTariffEffectiveDate = tempeffectivedate
                        Return False
                    End If
                End If

                ' Both category tables are removed before the merge so the fetched element list
                ' replaces the old one rather than being combined with it. The local variable
                ' keeps pointing at the fetched table.
                tProductCategoryCommissionEle = dsCatEle.Tables("tblProductCategoryCommissionElement")
                mdsHandSetTariffCommission.Tables.Remove("tblProductCategoryCommission")
                mdsHandSetTariffCommission.Tables.Remove("tblProductCategoryCommissionElement")
                mdsHandSetTariffCommission.Merge(dsCatEle)

                'If the previous saved Dataset does not contain "New TariffCategoryCommission" then bring it
                For Each dr As DataRow In tHandSetTariffCommissionCountry.Rows
                    ' Each existing commission row must have an element with the same
                    ' ProductCategoryCommissionElementID and bUsed value. The first miss sets bRet
                    ' False and switches to rebuilding the rows from the elements.
                    Dim tCheckCatExist As DataRow() = tProductCategoryCommissionEle.Select("ProductCategoryCommissionElementID=" & dr("ProductCategoryCommissionElementID") & " and bUsed=" & dr("bUsed"))
                    If tCheckCatExist Is Nothing Then
                        bRet = False
                        Exit For
                    End If
                    If tCheckCatExist.Length = 0 Then
                        bRet = False
                        Exit For
                    End If
                Next
                If bRet = True Then
                    '---------------Update Values-----------------
                    For i As Integer = 0 To tHandSetTariffCommissionCountry.Rows.Count - 1
                        ' Rows map to text boxes by position: row index 2 reads
                        ' txtTariffCommissionEle3, because + binds tighter than &. A missing box
                        ' makes Find(...)(0) throw, which the Catch reports.
                        Dim txttariffcommission As TextBox = CType(grpTariff.Controls.Find("txtTariffCommissionEle" & i + 1, True)(0), TextBox)
                        If tHandSetTariffCommissionCountry.Rows(i).Item("bUsed") Then
                            tHandSetTariffCommissionCountry.Rows(i).Item("Commission") = CDec(IIf(txttariffcommission.Text.Trim = "", 0, txttariffcommission.Text))
                            tHandSetTariffCommissionCountry.Rows(i).Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                            tHandSetTariffCommissionCountry.Rows(i).Item("ProductSupplierID") = iProductSupplierID
                            tHandSetTariffCommissionCountry.Rows(i).Item("SupplierID") = iSupplierID
                            tHandSetTariffCommissionCountry.Rows(i).Item("bUsed") = True
                        Else
                            ' Unused elements are stored with commission 0 and an empty name
                            ' rather than DBNull.
                            tHandSetTariffCommissionCountry.Rows(i).Item("Commission") = 0
                            tHandSetTariffCommissionCountry.Rows(i).Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                            tHandSetTariffCommissionCountry.Rows(i).Item("bUsed") = False
                            If IsDBNull(tHandSetTariffCommissionCountry.Rows(i).Item("ElementName")) Then
                                tHandSetTariffCommissionCountry.Rows(i).Item("ElementName") = ""
                            End If

                            tHandSetTariffCommissionCountry.Rows(i).Item("ProductSupplierID") = iProductSupplierID
                            tHandSetTariffCommissionCountry.Rows(i).Item("SupplierID") = iSupplierID
                        End If
                        tHandSetTariffCommissionCountry.Rows(i).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    Next
                    '---------------------------------------------
                Else 'add new

                    '''Bring results here
                    Dim Counter As Integer = 0
                    For Each dr2 As DataRow In tProductCategoryCommissionEle.Rows
                        ' Stops after five elements, at Counter values 0 to 4. Existing rows are
                        ' overwritten by position, so there must be at least as many rows as
                        ' elements copied. bRet is still False on this path, so the check after
                        ' the branches returns False without sending these rows.
                        If Counter > 4 Then
                            Exit For 'If it reach the end
                        End If
                        Dim drComm As DataRow = tHandSetTariffCommissionCountry.Rows(Counter)
                        Dim txttariffcommission As TextBox = CType(grpTariff.Controls.Find("txtTariffCommissionEle" & Counter + 1, True)(0), TextBox)

                        drComm("ProductCategoryCommissionElementID") = dr2("ProductCategoryCommissionElementID")
                        drComm("ElementName") = dr2("Name")
                        drComm("bUsed") = dr2("bUsed")
                        drComm("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                        drComm("ProductSupplierID") = iProductSupplierID
                        drComm("SupplierID") = iSupplierID
                        drComm("Commission") = CDec(IIf(txttariffcommission.Text.Trim = "", 0, txttariffcommission.Text))
                        Counter = Counter + 1
                    Next
                End If
            Else

                Dim effdate As Date = dtpTariffDate.Value
                'Category Element
                Dim dsCatEle As DataSet = Common.oWS.ProductCategoryCommissionListByProduct(cSession.LogedInCountryID, iSupplierID, 0, effdate, iTariffID, False, cSession.DealerCode)

                ' Same no-elements guard as the Added branch, with the same restoration of the
                ' effective date.
                If dsCatEle Is Nothing Then 'If database does not return any Category Element Then do not save new data 
                    NoCategoryCommision = True
                    dTariffEffectiveDate = tempeffectivedate
                    Return False
                Else
                    If dsCatEle.Tables("tblProductCategoryCommissionElement").Rows.Count = 0 Then
                        NoCategoryCommision = True
                        dTariffEffectiveDate = tempeffectivedate
                        Return False
                    End If
                End If
                tProductCategoryCommissionEle = dsCatEle.Tables("tblProductCategoryCommissionElement")
                mdsHandSetTariffCommission.Tables.Remove("tblProductCategoryCommission")
                mdsHandSetTariffCommission.Tables.Remove("tblProductCategoryCommissionElement")
                mdsHandSetTariffCommission.Merge(dsCatEle)

                'Get country comm
                Dim dsDatesCom As DataSet = Common.oWS.HandsetTariffCommissionList(iHandsetID, iTariffID, iSupplierID, effdate, 0, 1, cSession.DealerCode)
                'get the current /existing comm if dsDataComm return no info
                Dim CountryComm As DataTable
                ' A copy of the current commission table is kept before it is replaced, so the
                ' loop at the end can compare the old element set with the new one.
                CountryComm = mdsHandSetTariffCommission.Tables("tblHandsetTariffCommissionCountry").Copy

                ' The guard above ensures the element table has rows, so this condition holds on
                ' every path that reaches it. The country commission table is therefore always
                ' replaced by the one fetched for the chosen date.
                If (dsDatesCom.Tables("tblHandsetTariffCommissionCountry").Rows.Count <> 0 Or dsDatesCom.Tables("tblHandsetTariffCommissionCountry").Rows.Count = 0 And tProductCategoryCommissionEle.Rows.Count <> 0) Then
                    mdsHandSetTariffCommission.Tables.Remove("tblHandsetTariffCommissionCountry")
                    mdsHandSetTariffCommission.Merge(dsDatesCom)
                End If

                tHandSetTariffCommissionCountry = mdsHandSetTariffCommission.Tables("tblHandsetTariffCommissionCountry")

                'Check if any commisision is available
                If tHandSetTariffCommissionCountry.Rows.Count <> 0 Then

                    '---------------Update Values-----------------
                    For i As Integer = 0 To tHandSetTariffCommissionCountry.Rows.Count - 1
                        Dim txttariffcommission As TextBox = CType(grpTariff.Controls.Find("txtTariffCommissionEle" & i + 1, True)(0), TextBox)
                        ' Used elements take the text box value, where empty means 0. Unused ones
                        ' are forced to 0 with bUsed False.
                        If tHandSetTariffCommissionCountry.Rows(i).Item("bUsed") Then
                            tHandSetTariffCommissionCountry.Rows(i).Item("Commission") = CDec(IIf(txttariffcommission.Text.Trim = "", 0, txttariffcommission.Text))
                            tHandSetTariffCommissionCountry.Rows(i).Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                        Else
                            tHandSetTariffCommissionCountry.Rows(i).Item("Commission") = 0
                            tHandSetTariffCommissionCountry.Rows(i).Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                            tHandSetTariffCommissionCountry.Rows(i).Item("bUsed") = False
                            If IsDBNull(tHandSetTariffCommissionCountry.Rows(i).Item("ElementName")) Then
                                tHandSetTariffCommissionCountry.Rows(i).Item("ElementName") = ""
                            End If
                        End If

                        tHandSetTariffCommissionCountry.Rows(i).Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                        tHandSetTariffCommissionCountry.Rows(i).Item("ProductSupplierID") = iProductSupplierID
                        tHandSetTariffCommissionCountry.Rows(i).Item("SupplierID") = iSupplierID
                        tHandSetTariffCommissionCountry.Rows(i).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    Next
                    '----------------------------------------------
                Else
                    '------------ New--------------
                    For i As Integer = 0 To tProductCategoryCommissionEle.Rows.Count - 1
                        Dim lblbund As Label = CType(grpTariff.Controls.Find("lblTariffCommissionEle" & i + 1, True)(0), Label)
                        Dim txttariffcommission As TextBox = CType(grpTariff.Controls.Find("txtTariffCommissionEle" & i + 1, True)(0), TextBox)
                        Dim drNewHandSetTariffComm As DataRow = tHandSetTariffCommissionCountry.NewRow
                        With drNewHandSetTariffComm
                            .Item("HandSetID") = iHandsetID
                            .Item("TariffID") = iTariffID
                            .Item("CountryID") = cSession.LogedInCountryID
                            .Item("bUsed") = tProductCategoryCommissionEle.Rows(i).Item("bUsed")
                            .Item("EffectiveDate") = Format(dtpTariffDate.Value, "dd/MMM/yyyy")
                            .Item("ProductSupplierID") = iProductSupplierID
                            .Item("ProductCategoryCommissionElementID") = tProductCategoryCommissionEle.Rows(i).Item("ProductCategoryCommissionElementID")

                            If tProductCategoryCommissionEle.Rows(i).Item("bUsed") Then
                                .Item("Commission") = CDec(IIf(txttariffcommission.Text.Trim = "", 0, txttariffcommission.Text))
                            End If
                            .Item("SupplierID") = iSupplierID
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("ElementName") = tProductCategoryCommissionEle.Rows(i).Item("Name")
                        End With
                        tHandSetTariffCommissionCountry.Rows.Add(drNewHandSetTariffComm)
                    Next

                End If

                'Check if new rows have been added
                For Each row1 As DataRow In CountryComm.Rows
                    If Not bRet Then
                        Exit For
                    End If
                    For Each row2 As DataRow In tHandSetTariffCommissionCountry.Rows
                        If row2.Item("ProductCategoryCommissionElementID") = row1.Item("ProductCategoryCommissionElementID") And row2.Item("bUsed") = row1.Item("bUsed") Then
                            bRet = True
                            Exit For
                        Else
                            bRet = False
                        End If
                    Next
                Next

            End If

            If bRet = False Then Return False

            Dim ds As DataSet
            ' The recalculation runs only when some change was actually sent, and it uses the
            ' picker's date and time stored in dTariffEffectiveDate.
            ds = mdsHandSetTariffCommission.GetChanges
            If Not ds Is Nothing Then

                Common.oWS.HandSetTariffCommissionSave(ds, blnNewRow, cSession.DealerCode)
                Common.oWS.CallConnectionCommissionCalculation(3, iSupplierID, cSession.LogedInCountryID, 0, 0, iHandsetID, iTariffID, dTariffEffectiveDate, cSession.DealerCode)

            End If

            ' On an exception, control leaves the Catch without a Return, so the Boolean function
            ' yields False and NoCategoryCommision stays False.
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
#End Region

End Class
