' Recalculates commission for the connection components of the current deal item and stages the
' results in the form's in-memory tables. When the commission box is ticked, it first checks the
' grid rows in dsCommission against the commission structure the web service currently holds. If
' the structure has changed, it rebuilds the grid and returns False so the user re-enters values.
' Otherwise it saves product commission rates, creating a product-supplier row when none exists,
' and then writes per-element rows and totals for each matching component. Option Compare Text
' makes the file's own string comparisons case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Commission
Partial Public Class frmB2BFinancialDetailEdit
    Inherits frmBase

    '-------------------------------------------------------------------------------------------------
    ' Method: UpdateCommission().
    ' Purpose: Update commission values on screen. Get the commission chages to be save in 
    '          memory tables
    ' Created Date : 29/11/2013
    ' Modifications: 23/11/2016 - add commission GP functionality (commission changes 4.6.8)
    ' Called By: tabCommission_enter, chkCommission_CheckedChanged
    '-------------------------------------------------------------------------------------------------
    Private Function UpdateCommission() As Boolean
        Dim decConnectionComponentCommision As Decimal = 0
        ' Any exception is shown in a message box and the method returns False. Rows already
        ' changed in memory before the failure stay changed.
        Try

            'Commission changes 4.6.8 20161014
            '-----------------------------------
            If chkCommission.Checked = True Then
                Dim nProductCategoryCommissionID As Integer
                Dim dsTemp As DataSet
                ' Fetches the category commission structure effective today for this supplier and
                ' product category in the logged-in country.
                dsTemp = Common.oWS.ProductCategoryCommissionDetailList(cSession.LogedInCountryID, miSupplierID, miProductCategoryID, Date.Today, False, cSession.DealerCode)

                ' The table must have more than one row. With one row, no rows or no table, the
                ' user is told no structure exists and the method returns False.
                If (dsTemp.Tables("tblProductCategoryCommission") IsNot Nothing) AndAlso (dsTemp.Tables("tblProductCategoryCommission").Rows.Count > 1) Then
                    Dim oTemp As DataTable
                    oTemp = dsTemp.Tables("tblProductCategoryCommission")
                    Dim sMsgText As String = "Commission structure has been changed." & vbCrLf & _
                        "Please enter values for the new structure."
                    Dim IsElementFound As Boolean = True
                    ' The first row's ID is what the later element-list call uses to fetch this
                    ' structure's elements.
                    nProductCategoryCommissionID = oTemp.Rows(0).Item("ProductCategoryCommissionID")
                    ' The grid's live row count is compared with one fewer than the fetched row
                    ' count. For example, 3 grid rows against 5 fetched rows gives 3 ≠ 4, so the
                    ' structure counts as changed without any element-by-element check.
                    If (dsCommission.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length <> (oTemp.Rows.Count - 1)) Then
                        'Commision structure changed.
                        mbIsCommisionStructureChanged = True
                        IsElementFound = False
                    Else
                        For Each drNew As DataRow In dsCommission.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                            ' Each grid row matches on name (single quotes doubled for the filter
                            ' syntax) or on element ID.
                            Dim drTemp As DataRow() = oTemp.Select("Name ='" & drNew("ElementName").ToString().Replace("'", "''") & "' or ProductCategoryCommissionElementID =" & drNew("ProductCategoryCommissionElementID"))
                            If drTemp IsNot Nothing AndAlso drTemp.Length > 0 Then
                                ' A matched row takes the fetched element ID, so a row matched
                                ' only by name picks up the structure's current ID.
                                drNew("ProductCategoryCommissionElementID") = drTemp(0)("ProductCategoryCommissionElementID")
                            Else
                                ' One unmatched grid row is enough to flag a change. This method
                                ' only ever sets the form-level flag to True; later it drives
                                ' deletion of the old component commission rows.
                                mbIsCommisionStructureChanged = True
                                IsElementFound = False
                            End If
                        Next
                    End If
                    ' Both conditions are needed. The flag can still be True from an earlier call
                    ' while every element matched this time, and in that case the grid is kept.
                    If mbIsCommisionStructureChanged And IsElementFound = False Then
                        'Remove existing commission rows
                        Dim drNew As DataRow() = dsCommission.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        If drNew IsNot Nothing AndAlso drNew.Length > 0 Then
                            For Each dr As DataRow In drNew
                                ' Delete marks the rows deleted, so the CurrentRows filters used
                                ' everywhere below no longer return them.
                                dr.Delete()
                            Next
                        End If
                        'Add newly added commission rows
                        For Each dr As DataRow In oTemp.Select("ProductCategoryCommissionElementID <> 9999999999")
                            ' The row is added to the table before its fields are set.
                            Dim drNewRow As DataRow = dsCommission.Tables(0).NewRow
                            dsCommission.Tables(0).Rows.Add(drNewRow)
                            drNewRow("ProductCategoryCommissionElementID") = dr("ProductCategoryCommissionElementID")
                            drNewRow("ElementName") = dr("Name")
                            ' A null structure commission becomes 0. IsAgreed is reset, so every
                            ' rebuilt element must be agreed again.
                            drNewRow("CommissionDue") = IIf(IsDBNull(dr("Commission")), 0, dr("Commission"))
                            drNewRow("IsAgreed") = 0
                        Next
                        CreateCommissionGridColumnStyle()
                        ' The rebuilt grid is shown and False is returned, so the caller does not
                        ' treat the commission as updated until the user enters values again.
                        MsgBox(sMsgText, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                        Return False
                    End If
                Else
                    ' This branch is taken when the structure table is missing or has one row or
                    ' none.
                    MsgBox("Commission structure is not available for this product. Cannot update.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    Return False
                End If
                '-----------------------------------
                Dim dsElementList As DataSet
                ' Get the element structure for this product
                dsElementList = oWS.ProductCategoryCommissionElementList(nProductCategoryCommissionID, cSession.DealerCode)
                Dim dsCommissionRateList As DataSet
                Dim dsTempSupplier As DataSet
                Dim iProductSupplierID As Integer
                ' Get the product commission country data for the related elements of this product
                dsCommissionRateList = Common.oWS.ProductCommissionCountryList(miProductID, cSession.LogedInCountryID, 0, miSupplierID, Date.Today, 0, cSession.DealerCode)
                ' Get the product supplier id
                dsTempSupplier = Common.oWS.ProductSupplierSearch(miProductID, miSupplierID, 0, 0, True, "", cSession.DealerCode)
                ' When a product-supplier link exists, its ID is used.
                If (dsTempSupplier.Tables("tblProductSupplier") IsNot Nothing) AndAlso (dsTempSupplier.Tables("tblProductSupplier").Rows.Count > 0) Then
                    iProductSupplierID = dsTempSupplier.Tables("tblProductSupplier").Rows(0).Item("ProductSupplierID")
                Else
                    ' Otherwise a new link row is staged in the same fetched table. If that table
                    ' is missing altogether, this line throws and the catch returns False.
                    Dim drNewProdSupplier As DataRow = dsTempSupplier.Tables("tblProductSupplier").NewRow()
                    dsTempSupplier.Tables("tblProductSupplier").Rows.Add(drNewProdSupplier)
                    drNewProdSupplier("ProductID") = miProductID
                    drNewProdSupplier("SupplierID") = miSupplierID
                    drNewProdSupplier("CountryID") = cSession.LogedInCountryID
                    drNewProdSupplier("SupplierProductCode") = ""
                    ' The new link is staged as the default, active supplier.
                    drNewProdSupplier("bDefaultSupplier") = 1
                    drNewProdSupplier("bActive") = 1
                    drNewProdSupplier("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drNewProdSupplier("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    ' -1 marks the supplier link as not yet saved. It makes the rate rows store a
                    ' null ProductSupplierID and tells the save call to create the link.
                    iProductSupplierID = -1
                End If
                'Populate product commission element details into product commission country table
                For Each drNewRow As DataRow In dsElementList.Tables("tblProductCategoryCommissionElement").Rows
                    ' Adds one new rate row per structure element to the fetched rate list.
                    ' GetChanges later sends only these added rows, not the existing ones.
                    Dim drNewCommission As DataRow = dsCommissionRateList.Tables("tblProductCommissionCountry").NewRow()
                    dsCommissionRateList.Tables("tblProductCommissionCountry").Rows.Add(drNewCommission)
                    drNewCommission("ProductID") = miProductID
                    drNewCommission("CountryID") = cSession.LogedInCountryID
                    ' IIf evaluates both branches, but only the chosen value is stored: DBNull
                    ' while the supplier link is unsaved.
                    drNewCommission("ProductSupplierID") = IIf(iProductSupplierID = -1, DBNull.Value, iProductSupplierID)
                    drNewCommission("ProductCategoryCommissionElementID") = drNewRow("ProductCategoryCommissionElementID")
                    drNewCommission("ElementName") = drNewRow("Name")
                    drNewCommission("bUsed") = drNewRow("bUsed")
                    ' Used elements take the amount from the grid row with the same element ID;
                    ' unused ones take the structure default, or 0 when it is null. A used element
                    ' with no live grid row makes the (0) index throw, and the method returns
                    ' False.
                    If CBool(drNewRow("bUsed")) = True Then
                        drNewCommission("Amount") = dsCommission.Tables(0).Select("ProductCategoryCommissionElementID =" & drNewRow("ProductCategoryCommissionElementID"), Nothing, DataViewRowState.CurrentRows)(0)("CommissionDue")
                    Else
                        drNewCommission("Amount") = IIf(IsDBNull(drNewRow("Commission")), 0, drNewRow("Commission"))
                    End If
                    ' New rates take effect today.
                    drNewCommission("EffectiveDate") = Date.Today
                    drNewCommission("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drNewCommission("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                Next
                ' Merging the supplier table in lets a single save carry both the new supplier
                ' link and the rates.
                dsCommissionRateList.Merge(dsTempSupplier.Tables("tblProductSupplier"))
                ' The second argument is True only when the supplier link is new.
                oWS.ProductCommissionCountrySave(dsCommissionRateList.GetChanges(), IIf(iProductSupplierID = -1, True, False), cSession.DealerCode)
                ' When the structure changed, all existing per-element rows of the matching
                ' components are deleted. The loop below then inserts fresh rows instead of
                ' updating stale ones.
                If mbIsCommisionStructureChanged = True Then
                    For Each dr As DataRow In dtConnectionComponent.Select(" ProductID =" & miProductID & " and CommissionProviderID =" & miSupplierID, Nothing, DataViewRowState.CurrentRows)
                        Dim drFrom As DataRow() = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & dr("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                        If (drFrom IsNot Nothing) AndAlso (drFrom.Length > 0) Then
                            For Each drSource As DataRow In drFrom
                                drSource.Delete()
                            Next
                        End If
                    Next
                End If

                ' These are the components of this product whose commission provider is this
                ' supplier.
                For Each dr As DataRow In dtConnectionComponent.Select(" ProductID =" & miProductID & " and CommissionProviderID =" & miSupplierID, Nothing, DataViewRowState.CurrentRows)
                    Dim decConnectionCommisionGP As Decimal = 0                       'Commission changes 4.6.8 20160317
                    decConnectionComponentCommision = 0

                    For Each drComponentCommission As DataRow In dsCommission.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        ' Get the existing record from the table 
                        Dim drSources As DataRow() = dtConnectionComponentCommission.Select("ConnectionComponentID =" & dr("ConnectionComponentID") & " and (ElementName ='" & drComponentCommission("ElementName").ToString().Replace("'", "''") & "' or ProductCategoryCommissionElementID =" & drComponentCommission("ProductCategoryCommissionElementID") & ")", Nothing, DataViewRowState.CurrentRows)
                        Dim drDest As DataRow
                        ' The first existing row with the same element name or element ID is
                        ' updated; if none exists, a row is inserted. Only updates set
                        ' UpdatedEmployeeID and only inserts set CreatedEmployeeID.
                        If (drSources IsNot Nothing) AndAlso (drSources.Length > 0) Then
                            drDest = drSources(0)
                            drDest("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        Else
                            drDest = dtConnectionComponentCommission.NewRow()
                            dtConnectionComponentCommission.Rows.Add(drDest)
                            drDest("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                        drDest("ConnectionComponentID") = dr("ConnectionComponentID")
                        drDest("SupplierID") = miSupplierID
                        drDest("ProductCategoryCommissionElementID") = drComponentCommission("ProductCategoryCommissionElementID")
                        drDest("IsAgreed") = drComponentCommission("IsAgreed")
                        decConnectionComponentCommision = decConnectionComponentCommision + IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                        drDest("ElementName") = drComponentCommission("ElementName")
                        drDest("CommissionDue") = drComponentCommission("CommissionDue")

                        'Commission changes 4.7.1 20160718 - Multiply commission due by payment frequency
                        Dim decCommissionDueInGPMode As Decimal
                        '----------------------------------------------------------------------------------------------------------

                        'Commission changes 4.7.0 20160519
                        Dim dsElementListForID As DataSet
                        ' The element details are fetched once per grid row for every component,
                        ' so this makes one web-service call per element per component.
                        dsElementListForID = oWS.ProductCategoryCommissionElementListForID(drComponentCommission("ProductCategoryCommissionElementID"), cSession.DealerCode)
                        'Commission changes 4.7.1 20160714
                        Dim IsElementIncludeInGP As Boolean = True
                        If (dsElementListForID IsNot Nothing) AndAlso (dsElementListForID.Tables.Count > 0) Then
                            If dsElementListForID.Tables(0).Rows.Count > 0 Then
                                ' A null bIncludedToGP counts as included, and so does an element
                                ' with no detail row.
                                IsElementIncludeInGP = IIf(IsDBNull(dsElementListForID.Tables(0).Rows(0).Item("bIncludedToGP")), True, dsElementListForID.Tables(0).Rows(0).Item("bIncludedToGP"))
                            End If
                        End If

                        ' Excluded elements still count in TotalCommissionDue but add nothing to
                        ' the GP total.
                        If IsElementIncludeInGP Then
                            'Commission changes 4.7.1 20160714 
                            If (dsElementListForID IsNot Nothing) AndAlso (dsElementListForID.Tables.Count > 0) Then
                                If dsElementListForID.Tables(0).Rows.Count > 0 Then
                                    Dim drElementDetail As DataRow = dsElementListForID.Tables(0).Rows(0)
                                    ' Only elements whose ElementTypeID is 2 are multiplied; all
                                    ' other paths add the single CommissionDue.
                                    If drElementDetail("ElementTypeID") = 2 Then

                                        ' Finds the component's ConnectionID and then that
                                        ' connection's duration. Each Select is indexed at (0), so
                                        ' a missing row throws.
                                        Dim MainConnectionID As Integer = dtConnectionComponent.Select("ConnectionComponentID=" & dr("ConnectionComponentID"))(0)("ConnectionID")
                                        Dim ConnectionDuration As Integer = dtConnection.Select("ConnectionID=" & MainConnectionID)(0)("ConnectionDuration")
                                        Dim ConnectionPaymentDay As Integer = drElementDetail("PaymentDay")

                                        ' PaymentDay/30 is rounded to whole months by CInt, which
                                        ' rounds halves to even. For example, duration 24,
                                        ' PaymentDay 90 and CommissionDue 10 give 10 × (24 − 3) =
                                        ' 210. PaymentDay 45 gives CInt(1.5) = 2 months.
                                        If ConnectionDuration > CInt(ConnectionPaymentDay / 30) Then
                                            decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue")) * (ConnectionDuration - CInt(ConnectionPaymentDay / 30))
                                        Else
                                            ' When the duration does not exceed the payment month,
                                            ' the amount is counted once.
                                            decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                        End If
                                    Else
                                        decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                    End If
                                Else
                                    decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                End If
                            Else
                                decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                            End If
                            'Commission changes 4.7.0 20160519
                            decConnectionCommisionGP = decConnectionCommisionGP + decCommissionDueInGPMode
                        End If

                    Next

                    ' Commission and TotalCommissionDue both receive the plain sum; the GP total
                    ' goes to its own column.
                    dr("TotalCommissionDue") = decConnectionComponentCommision
                    dr("Commission") = decConnectionComponentCommision
                    dr("TotalCommissionDueForGP") = decConnectionCommisionGP             'Commission changes 4.6.8 20160329

                Next
            Else
                'Remove commission rows for those connection which are not available in grid anymore
                If mbIsCommisionStructureChanged Then
                    ' When the box is unticked, components are selected by main connection,
                    ' connection definition and sale order detail instead of by product and
                    ' supplier.
                    For Each dr As DataRow In dtConnectionComponent.Select(" MainConnectionID =" & miMainConnectionID & " and " & " ConnectionDefinitionID =" & miConnectionDefinitionID & " and SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                        Dim drFrom As DataRow() = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & dr("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                        If (drFrom IsNot Nothing) AndAlso (drFrom.Length > 0) Then
                            For Each drSource As DataRow In drFrom
                                drSource.Delete()
                            Next
                        End If
                    Next
                End If

                ' When the table is missing, the method returns True before any totals are
                ' written, so component and product totals keep their old values.
                If dtConnectionComponentCommission Is Nothing Then
                    Return True
                End If

                ' Repeats the per-element insert-or-update and both totals for the components
                ' selected by connection and sale order detail.
                For Each dr As DataRow In dtConnectionComponent.Select(" MainConnectionID =" & miMainConnectionID & " and " & " ConnectionDefinitionID =" & miConnectionDefinitionID & " and SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                    Dim decConnectionCommisionGP As Decimal = 0                           'Commission changes 4.6.8 20160329
                    decConnectionComponentCommision = 0
                    For Each drComponentCommission As DataRow In dsCommission.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        Dim drSources As DataRow() = dtConnectionComponentCommission.Select("ConnectionComponentID =" & dr("ConnectionComponentID") & " and (ElementName ='" & drComponentCommission("ElementName").ToString().Replace("'", "''") & "' or ProductCategoryCommissionElementID =" & drComponentCommission("ProductCategoryCommissionElementID") & ")", Nothing, DataViewRowState.CurrentRows)
                        Dim drDest As DataRow
                        If (drSources IsNot Nothing) AndAlso (drSources.Length > 0) Then
                            drDest = drSources(0)
                            drDest("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        Else
                            drDest = dtConnectionComponentCommission.NewRow()
                            dtConnectionComponentCommission.Rows.Add(drDest)
                            drDest("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                        drDest("ConnectionComponentID") = dr("ConnectionComponentID")
                        drDest("SupplierID") = miSupplierID
                        drDest("ProductCategoryCommissionElementID") = drComponentCommission("ProductCategoryCommissionElementID")
                        drDest("IsAgreed") = drComponentCommission("IsAgreed")
                        ' As in the ticked branch, null amounts count as 0 in the plain total.
                        decConnectionComponentCommision = decConnectionComponentCommision + IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                        drDest("ElementName") = drComponentCommission("ElementName")
                        drDest("CommissionDue") = drComponentCommission("CommissionDue")

                        'Commission changes 4.7.1 20160718 - Multiply commission due by payment frequency
                        Dim decCommissionDueInGPMode As Decimal
                        '----------------------------------------------------------------------------------------------------------

                        'Commission changes 4.7.0 20160519
                        Dim dsElementListForID As DataSet
                        dsElementListForID = oWS.ProductCategoryCommissionElementListForID(drComponentCommission("ProductCategoryCommissionElementID"), cSession.DealerCode)
                        'Commission changes 4.7.1 20160714
                        Dim IsElementIncludeInGP As Boolean = True
                        If (dsElementListForID IsNot Nothing) AndAlso (dsElementListForID.Tables.Count > 0) Then
                            If dsElementListForID.Tables(0).Rows.Count > 0 Then
                                ' A null bIncludedToGP counts as included here too.
                                IsElementIncludeInGP = IIf(IsDBNull(dsElementListForID.Tables(0).Rows(0).Item("bIncludedToGP")), True, dsElementListForID.Tables(0).Rows(0).Item("bIncludedToGP"))
                            End If
                        End If

                        If IsElementIncludeInGP Then
                            'Commission changes 4.7.1 20160714 
                            If (dsElementListForID IsNot Nothing) AndAlso (dsElementListForID.Tables.Count > 0) Then
                                If dsElementListForID.Tables(0).Rows.Count > 0 Then
                                    Dim drElementDetail As DataRow = dsElementListForID.Tables(0).Rows(0)
                                    If drElementDetail("ElementTypeID") = 2 Then

                                        ' A missing component or connection row makes the (0)
                                        ' index throw, and the exception is caught below.
                                        Dim MainConnectionID As Integer = dtConnectionComponent.Select("ConnectionComponentID=" & dr("ConnectionComponentID"))(0)("ConnectionID")
                                        Dim ConnectionDuration As Integer = dtConnection.Select("ConnectionID=" & MainConnectionID)(0)("ConnectionDuration")
                                        Dim ConnectionPaymentDay As Integer = drElementDetail("PaymentDay")

                                        ' The same month-rounding rule applies: duration 12 with
                                        ' PaymentDay 75 gives CInt(2.5) = 2, so the amount is
                                        ' multiplied by 10.
                                        If ConnectionDuration > CInt(ConnectionPaymentDay / 30) Then
                                            decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue")) * (ConnectionDuration - CInt(ConnectionPaymentDay / 30))
                                        Else
                                            decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                        End If
                                    Else
                                        decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                    End If
                                Else
                                    decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                                End If
                            Else
                                decCommissionDueInGPMode = IIf(IsDBNull(drComponentCommission("CommissionDue")), 0, drComponentCommission("CommissionDue"))
                            End If
                            'Commission changes 4.7.0 20160519
                            decConnectionCommisionGP = decConnectionCommisionGP + decCommissionDueInGPMode
                        End If
                    Next
                    ' The same sums are written back to the component row.
                    dr("TotalCommissionDue") = decConnectionComponentCommision
                    dr("Commission") = decConnectionComponentCommision
                    dr("TotalCommissionDueForGP") = decConnectionCommisionGP             'Commission changes 4.6.8 20160329
                Next
            End If

            ' Every product-list row for this deal item gets the grid total computed above.
            If dtProductList IsNot Nothing AndAlso dtProductList.Rows.Count > 0 Then
                For Each drProducts As DataRow In dtProductList.Select("DealItemID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                    drProducts("Commission") = decConnectionComponentCommision
                Next
            End If
            ' True tells the caller the in-memory tables were updated; on the ticked path the
            ' rates have already been saved.
            Return True
        Catch ex As Exception
            ' Any failure, including a missing lookup row or a failed web-service call, ends here
            ' with False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
End Class
