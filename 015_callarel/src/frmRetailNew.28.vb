' Manages the cash-back payment term grid and cash-back amounts for the product held in
' iProductIDCB on the retail form. DisplayAllCBPaymentTerm fills dgvCBPaymentTerm with one row per
' product category, resolved by GetNewListItem and de-duplicated by IsProductCategoryIDExist; each
' row's Tag carries a cListItems that later methods read the category ID from.
' ValidatePaymentTerms checks that every row has a term before SaveCBPaymentTerm applies it,
' either permanently through Common.oWS and the cached product tables, or only to the cached
' connection components. miConnectionIDList and iConnectionIDCB are set by DisplayAllCBPaymentTerm
' and read again when saving. UpdateCashBack pushes txtEditCashBack into cache and optionally the
' service, and CashBackCheckBox derives the voucher checkbox from the cached cash-back values.
' Option Compare Text makes the string comparisons below, such as the cell type name checks,
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Variables"
#End Region

    ''' <summary>
    ''' Rows are only appended, never cleared, so calling this again adds rows only for categories
    ''' the grid does not already hold.
    ''' </summary>
    Public Function DisplayAllCBPaymentTerm(Optional ByVal ConnectionIDList() As Integer = Nothing) As Boolean
        Try
            ' The list is kept for SaveCBPaymentTerm, which applies a non-permanent change to
            ' every connection in it; with Nothing or an empty array, iConnectionIDCB keeps its
            ' current value.
            miConnectionIDList = ConnectionIDList
            If miConnectionIDList IsNot Nothing AndAlso miConnectionIDList.Length > 0 Then
                iConnectionIDCB = miConnectionIDList(0)
            End If

            ' Because the filter fixes ProductID to iProductIDCB, every matched row maps to the
            ' same category, so at most one grid row is added per call.
            Dim DR() As DataRow = dtSaleOrderDetail.Select("bIsConnectable=1 and ProductID=" & iProductIDCB & " and Quantity>0")
            For i As Integer = 0 To DR.Length - 1
                Dim cItem As cListItems = GetNewListItem(DR(i).Item("ProductID"))
                If cItem Is Nothing Then Continue For
                If IsProductCategoryIDExist(cItem.ID) = False Then
                    Dim arrstr(0) As String : arrstr(0) = cItem.Value
                    ' Setting RowFilter changes the table's shared default view, and ToTable then
                    ' copies just the active terms into a new table, so each combo cell gets its
                    ' own data source.
                    Dim dv As DataView = dtPaymentTerm.DefaultView
                    dv.RowFilter = "Active = True"
                    dgvCBPaymentTerm.Rows.Add(arrstr)
                    Dim r As DataGridViewRow = dgvCBPaymentTerm.Rows(dgvCBPaymentTerm.Rows.Count - 1)
                    ' The Tag is the link back to the category: IsProductCategoryIDExist,
                    ' SaveCBPaymentTerm and UpdateCacheWithPaymentTerm all read its ID.
                    r.Cells("colProductCategory").Tag = cItem
                    CType(r.Cells("colPaymentTerm"), DataGridViewComboBoxCell).DataSource = dv.ToTable
                    CType(r.Cells("colPaymentTerm"), DataGridViewComboBoxCell).ValueMember = "PaymentTermID"
                    CType(r.Cells("colPaymentTerm"), DataGridViewComboBoxCell).DisplayMember = "Name"
                    ' Preselects the term already stored on the current connection's component;
                    ' when several rows match, the last one with a positive PaymentTermID wins,
                    ' and DBNull or zero leaves the combo empty so ValidatePaymentTerms returns
                    ' False.
                    Dim drS() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnectionIDCB & " and ProductID=" & iProductIDCB)
                    For j As Integer = 0 To drS.Length - 1
                        If IsDBNull(drS(j)("PaymentTermID")) = False Then
                            If drS(j)("PaymentTermID") > 0 Then CType(r.Cells("colPaymentTerm"), DataGridViewComboBoxCell).Value = drS(j)("PaymentTermID")
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Resolves a product to its category in two lookups: ProductCategoryID from dtProduct, then
    ''' the category row in dtProductCategoryCBPT. For example, product 5 in category 3 yields
    ''' cListItems(name of 3, 3) if category 3 is in that table; if it is not, the function ends
    ''' without a Return and gives Nothing.
    ''' </summary>
    Private Function GetNewListItem(ByVal ProductID As Integer) As cListItems
        Try
            ' A product missing from dtProduct makes the (0) index throw, which the Catch turns
            ' into Nothing, so the caller just skips that sale line.
            Dim ProductCategoryDR() As DataRow = dtProductCategoryCBPT.Select("ProductCategoryID=" & dtProduct.Select("ProductID=" & ProductID)(0).Item("ProductCategoryID"))
            If ProductCategoryDR.Length > 0 Then
                Return New cListItems(ProductCategoryDR(0).Item("Name"), ProductCategoryDR(0).Item("ProductCategoryID"))
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Scans the grid for a row whose Tag carries iID, returning True on the first match and False
    ''' when none matches.
    ''' </summary>
    Private Function IsProductCategoryIDExist(ByVal iID As Integer) As Boolean
        Try
            For Each Dgvr As DataGridViewRow In dgvCBPaymentTerm.Rows
                ' A row whose category cell holds no value stops the scan with False, so rows
                ' after it are never compared.
                If Dgvr.Cells("colProductCategory").GetType().Name = "DataGridViewComboBoxCell" Then
                    If CType(Dgvr.Cells("colProductCategory"), DataGridViewComboBoxCell).Value Is Nothing Then
                        Return False
                    End If
                ElseIf Dgvr.Cells("colProductCategory").GetType().Name = "DataGridViewTextBoxCell" Then
                    If CType(Dgvr.Cells("colProductCategory"), DataGridViewTextBoxCell).Value Is Nothing Then
                        Return False
                    End If
                End If
                If CType(Dgvr.Cells("colProductCategory").Tag, cListItems).ID = iID Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True for an empty grid; the first row with no term chosen returns False.
    ''' </summary>
    Private Function ValidatePaymentTerms() As Boolean
        Try
            For Each Dgvr As DataGridViewRow In dgvCBPaymentTerm.Rows
                If CType(Dgvr.Cells("colPaymentTerm"), DataGridViewComboBoxCell).Value Is Nothing Then Return False
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The Yes/No answer chooses the scope: Yes saves the term permanently for the whole category
    ''' (subject to a user-right check), No changes only the cached connection components of
    ''' iProductIDCB. Returns True on success and False on refusal or any exception.
    ''' </summary>
    Private Function SaveCBPaymentTerm() As Boolean
        Try
            Dim iConfirm As Integer = MsgBox("Do You want to update cash back payment term changes permanently?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
            Dim iProductCategoryID As Integer
            Dim iPaymentTermID As Integer
            ' Only the first grid row is read because of Exit For; an empty grid leaves both IDs
            ' at 0.
            For Each Dgvr As DataGridViewRow In dgvCBPaymentTerm.Rows
                iProductCategoryID = CType(Dgvr.Cells("colProductCategory").Tag, cListItems).ID
                iPaymentTermID = CType(Dgvr.Cells("colPaymentTerm"), DataGridViewComboBoxCell).Value
                Exit For
            Next
            If iConfirm = DialogResult.Yes Then
                ' When the right is not granted the user is told and Exit Function returns the
                ' default False, leaving nothing changed.
                If frmUserRightsValidate.VerifyUserRight(ModuleIDs.ChangeCashBackPaymentTerms, enumUserRights.EditChangeCashBackPaymentTerms, iEditPersonID, True) Then
                    Dim dsPaymentTermCashBack As DataSet = Common.oWS.ProductCategoryCashBackPaymentTermList(iProductCategoryID, cSession.LogedInCountryID, cSession.DealerCode)
                    Dim dtPaymentTermCashback As DataTable = dsPaymentTermCashBack.Tables("tblProductCategoryCashBackPaymentTerm")
                    Dim drProductCategoryCashBackPaymentTerm As DataRow
                    ' Updates the existing category record if the service returned one, otherwise
                    ' creates it with country and creator; either way GetChanges then sends only
                    ' the added or modified row.
                    If dtPaymentTermCashback.Rows.Count > 0 Then
                        drProductCategoryCashBackPaymentTerm = dtPaymentTermCashback.Rows(0)
                        drProductCategoryCashBackPaymentTerm.Item("UpdatedEmployeeID") = iEditPersonID
                    Else
                        drProductCategoryCashBackPaymentTerm = dtPaymentTermCashback.NewRow
                        dtPaymentTermCashback.Rows.Add(drProductCategoryCashBackPaymentTerm)
                        drProductCategoryCashBackPaymentTerm.Item("ProductCategoryID") = iProductCategoryID
                        drProductCategoryCashBackPaymentTerm.Item("CountryID") = cSession.LogedInCountryID
                        drProductCategoryCashBackPaymentTerm.Item("CreatedEmployeeID") = iEditPersonID
                    End If
                    drProductCategoryCashBackPaymentTerm.Item("PaymentTermID") = iPaymentTermID
                    Common.oWS.ProductCategoryCashBackPaymentTermSave(dsPaymentTermCashBack.GetChanges, iProductCategoryID, cSession.LogedInCountryID, cSession.DealerCode)
                    ' Keeps the cache consistent with the permanent change: every product in the
                    ' category, its trackable items and its connection components on all
                    ' connections get the new term.
                    Dim DR() As DataRow = dtProduct.Select("ProductCategoryID=" & iProductCategoryID)
                    For i As Integer = 0 To DR.Length - 1
                        DR(i).Item("PaymentTermID") = iPaymentTermID
                        Dim DRHS() As DataRow = dtTrackableItem.Select("ProductID=" & DR(i).Item("ProductID"))
                        For j As Integer = 0 To DRHS.Length - 1
                            DRHS(j).Item("PaymentTermID") = iPaymentTermID
                        Next

                        Dim drCon() As DataRow = dtConnectionComponent.Select("ProductID=" & DR(i).Item("ProductID"))
                        For k As Integer = 0 To drCon.Length - 1
                            drCon(k).Item("PaymentTermID") = iPaymentTermID
                        Next
                    Next
                Else
                    MsgBox("You don't have rights to change cash back payment term permanently.", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If
            Else
                If miConnectionIDList IsNot Nothing AndAlso miConnectionIDList.Length > 0 Then
                    For Each iConnectionID As Integer In miConnectionIDList
                        ' The (0) index throws if a listed connection has no component for
                        ' iProductIDCB; the Catch then returns False, but connections earlier in
                        ' the list stay updated.
                        dtConnectionComponent.Select("ConnectionID=" & iConnectionID & " and ProductID=" & iProductIDCB)(0).Item("PaymentTermID") = iPaymentTermID
                    Next

                Else
                    Dim DR() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnectionIDCB & " and ProductID=" & iProductIDCB)
                    For i As Integer = 0 To DR.Length - 1
                        DR(i).Item("PaymentTermID") = iPaymentTermID
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flags every cached product in each grid row's category as having a payment term, matching
    ''' the categories SaveCBPaymentTerm may have changed.
    ''' </summary>
    Private Sub UpdateCacheWithPaymentTerm()
        Try
            Dim iProductCategoryID As Integer
            For Each Dgvr As DataGridViewRow In dgvCBPaymentTerm.Rows
                iProductCategoryID = CType(Dgvr.Cells("colProductCategory").Tag, cListItems).ID
                Dim DR() As DataRow = dtProduct.Select("ProductCategoryID=" & iProductCategoryID)
                For Each drItem As DataRow In DR
                    drItem.Item("bHasPaymentTerm") = 1
                Next
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' With withDBUpdation False only the current connection's component row gets the new cash
    ''' back. With True every component of iProductIDCB across connections is updated and a price
    ''' row is saved through the service, per handset component for combinations with a handset,
    ''' keyed on iTariffID for combinations without one, and on iProductIDCB otherwise.
    ''' </summary>
    Private Sub UpdateCashBack(ByVal withDBUpdation As Boolean)
        Try
            If withDBUpdation Then
                '-- DB Updation
                Dim DR() As DataRow = dtConnectionComponent.Select("ProductID= " & iProductIDCB)
                For Each DRItem As DataRow In DR
                    If bIsCombination Then
                        Dim iConnID As Integer = DRItem("ConnectionID")
                        If iHandsetID > 0 Then
                            Dim DR1() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnID & " and ProductID= " & iHandsetID)
                            For Each DRItem1 As DataRow In DR1
                                ' The DataRow column converts the text; text it cannot convert
                                ' raises an exception that is rethrown to the caller.
                                DRItem.Item("CashBack") = txtEditCashBack.Text
                                Dim dsTariff As DataSet = Common.oWS.HandSetTariffCashBackList(iHandsetID, iTariffID, Date.Now, 0, 0, cSession.DealerCode)
                                ' The new row is added to the table before its fields are set so
                                ' that GetChanges picks it up for HandSetTariffCashBackSave.
                                Dim drTariff As DataRow = dsTariff.Tables(0).NewRow
                                dsTariff.Tables(0).Rows.Add(drTariff)
                                drTariff.Item("TariffID") = iTariffID
                                drTariff.Item("HandsetID") = iHandsetID
                                drTariff.Item("CountryID") = cSession.LogedInCountryID
                                drTariff.Item("PriceTypeID") = 1

                                drTariff.Item("Price") = txtEditCashBack.Text
                                drTariff.Item("EffectiveDate") = DBNull.Value
                                drTariff.Item("UpdatedEmployeeID") = iEditPersonID
                                Common.oWS.HandSetTariffCashBackSave(dsTariff.GetChanges, cSession.DealerCode)
                            Next
                        Else
                            DRItem.Item("CashBack") = txtEditCashBack.Text
                            ' Here the tariff ID is written into the ProductID column, so the cash
                            ' back is stored against the tariff product.
                            Dim dsPrice As DataSet = Common.oWS.ProductCashBackList(iTariffID, cSession.DealerCode)
                            Dim drPrice As DataRow = dsPrice.Tables(0).NewRow
                            dsPrice.Tables(0).Rows.Add(drPrice)

                            drPrice.Item("ProductID") = iTariffID
                            drPrice.Item("CountryID") = cSession.LogedInCountryID
                            drPrice.Item("PriceTypeID") = 1
                            drPrice.Item("Price") = txtEditCashBack.Text
                            drPrice.Item("EffectiveDate") = DBNull.Value
                            drPrice.Item("UpdatedEmployeeID") = iEditPersonID
                            Common.oWS.ProductCashBackSave(dsPrice.GetChanges, cSession.DealerCode)
                            ' Mirrors the saved amount into the cached product row so later reads
                            ' of dtProduct see it.
                            Dim DRPr() As DataRow = dtProduct.Select("ProductID=" & iProductIDCB)
                            For Each DR_Item As DataRow In DRPr
                                DR_Item.Item("CashBack") = txtEditCashBack.Text
                            Next

                        End If
                    Else
                        DRItem.Item("CashBack") = txtEditCashBack.Text

                        Dim dsPrice As DataSet = Common.oWS.ProductCashBackList(iProductID, cSession.DealerCode)
                        Dim drPrice As DataRow = dsPrice.Tables(0).NewRow
                        dsPrice.Tables(0).Rows.Add(drPrice)
                        drPrice.Item("ProductID") = iProductIDCB
                        drPrice.Item("CountryID") = cSession.LogedInCountryID
                        drPrice.Item("PriceTypeID") = 1

                        drPrice.Item("Price") = txtEditCashBack.Text
                        drPrice.Item("EffectiveDate") = DBNull.Value
                        drPrice.Item("UpdatedEmployeeID") = iEditPersonID
                        Common.oWS.ProductCashBackSave(dsPrice.GetChanges, cSession.DealerCode)
                        Dim drP() As DataRow = dtProduct.Select("ProductID=" & iProductIDCB)
                        For Each Dr_P As DataRow In drP
                            Dr_P.Item("CashBack") = txtEditCashBack.Text
                        Next
                    End If
                Next
            Else
                '-- Cache Updation
                Dim drItem() As DataRow = dtConnectionComponent.Select("ConnectionID=" & iConnectionIDCB & " and ProductID= " & iProductIDCB)
                For Each dr As DataRow In drItem
                    dr.Item("CashBack") = txtEditCashBack.Text
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Checks the box only when the row with SystemSettingID 7 exists, the voucher count from
    ''' txtNoOfCashBackVoucher is above zero and some cached component has CashBack above zero; for
    ''' example, text "2" plus one component with CashBack 50 checks it.
    ''' </summary>
    Private Sub CashBackCheckBox()
        Try
            Dim iVoucherCount As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                ' Non-numeric text fails the implicit conversion, and the Catch below then leaves
                ' the box unchecked.
                iVoucherCount = txtNoOfCashBackVoucher.Text
            Else
                iVoucherCount = 0
            End If
            If iVoucherCount > 0 Then
                If dtConnectionComponent.Select("CashBack>0").Length > 0 Then
                    chkPrintCashBackVoucher.Checked = True
                Else
                    chkPrintCashBackVoucher.Checked = False
                End If
            Else
                chkPrintCashBackVoucher.Checked = False
            End If
        Catch ex As Exception
            chkPrintCashBackVoucher.Checked = False
        End Try
    End Sub

End Class
