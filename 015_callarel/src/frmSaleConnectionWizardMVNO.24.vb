' Resolves scanned or chosen codes to products and in-stock trackable items for the connection
' wizard. A serial scan tries the IMEI format, then SIM, then generic serial; each goes through
' ScanTrackableItem, which searches the cached trackable item table, applies a stock-age rights
' check and the connection definition's rules, and hands the match to AddTrackableItem. Barcode
' scans and SetProduct find a product row and route it by product type to the handset, tariff or
' SIM selection. Option Compare Text makes this file's VB string comparisons, such as the serial
' match in ScanTrackableItem, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    'Note :- Declared the variables to arrange Connection Wizard defined for The particular Tariff 

    Private Function ScanTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, Optional ByVal bCheckWithConnectionDefinition As Boolean = False, Optional ByVal bEnableUserRightValidation As Boolean = True, Optional ByRef strValMsg As String = "") As Product
        Try
            Dim drSelect() As DataRow
            Dim dcChildColumn As DataColumn
            Dim dcParentColumn As DataColumn
            Dim drTrackbleItem As DataRow
            Dim drConnectionDefinitionComponentProductClass() As DataRow

            Dim drProductTrackableItem As frmSaleConnectionWizardMVNO.Product
            Dim iSupplierID As Integer
            Dim drRelProductTrackableItem As DataRelation
            Dim dsProductTrackableItem As New DataSet
            Dim strTrackableColumnNames() As String
            Dim strColumnName As String
            Dim drProductTrackableItemNew As frmSaleConnectionWizardMVNO.Product
            Dim iProductClassID As Integer
            Dim iProductTypeID As Integer
            Dim drRestrictID As DataRow
            Dim drRestictIDNames() As DataRow

            ' A Nothing result means no trackable item column carries this format type, so there
            ' is nothing to search.
            strTrackableColumnNames = GetTrackableColmunNames(iTrackableFormatTypeID)
            If strTrackableColumnNames Is Nothing Then Return New Product

            dcParentColumn = dtProduct.Columns("ProductID")
            dcChildColumn = dtTrackableItem.Columns("ProductID")
            drRelProductTrackableItem = New DataRelation("Product_TrackableItem", dcParentColumn, dcChildColumn)
            ' Adding the relation also adds key constraints by default, and with enforcement off
            ' they are not checked against the cached rows. The Finally block removes the relation
            ' so the next call can add it again under the same name.
            cSession.dsCache.EnforceConstraints = False
            cSession.dsCache.Relations.Add(drRelProductTrackableItem)
            For Each strColumnName In strTrackableColumnNames
                'filter the tracable item table by serial nubmer with sValue ie. scanned serial number
                drSelect = cSession.dsCache.Tables("tblTrackableItem").Select(strColumnName & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1")
                If drSelect.Length > 0 Then
                    '''''''A change requested at 19-01-2009. If no stock items warning is issued
                    Dim iStockAge As Integer
                    ' iStockAge works as a flag: it stays 0 when validation is off, rights were
                    ' already verified on this form, or system setting 98 is absent, so the age
                    ' check is skipped.
                    If Not bEnableUserRightValidation OrElse bVerifiedUserRights OrElse cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse
                            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count <= 0 OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length <= 0 Then iStockAge = 0 Else iStockAge = 1

                    ' Any nonzero Integer counts as True here.
                    If iStockAge Then
                        Dim stock_Age As Integer = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0).Item("Value")
                        If stock_Age > 0 Then
                            Dim item_Age As Integer = 0
                            ' Picks the matching row's age. Under Option Compare Text this match
                            ' ignores case. If no row matches, item_Age stays 0 and can never
                            ' exceed a positive limit.
                            For Each row As DataRow In drSelect
                                If row(strColumnName).ToString = sValue Then
                                    item_Age = row.Item("StockAgeValue")
                                    Exit For
                                End If
                            Next
                            ' Example: with setting 98 at 30 and StockAgeValue 45, the user must
                            ' hold the stock-age warning right. A refusal returns a product with
                            ' pProductID -1, which the scan callers treat as not found because
                            ' they test for an ID above 0.
                            If item_Age > stock_Age Then
                                Dim bRightsAllowed As Boolean = frmUserRightsValidate.VerifyUserRight((UserRight.SALES_STOCKAGE_WARNING), UserRightAccess.View, cSession.LogedInEmployeeID, True)
                                If Not bRightsAllowed Then
                                    drProductTrackableItem.pProductID = -1
                                    Return drProductTrackableItem
                                Else
                                    ' Once granted, later scans on this form skip the age check
                                    ' through the flag tested above.
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If
                    '''''''A change requested at 19-01-2009. If no stock items warning is issued
                    Exit For
                End If
            Next
            If drSelect.Length > 0 Then
                ' Looks up the class and product type of the first matching item's product. These
                ' drive the connection definition checks.
                iProductClassID = Me.dtProduct.Select("ProductID=" & drSelect(0)("ProductID"))(0).Item("ProductClassID")
                iProductTypeID = Me.dtProductClass.Select("ProductClassID=" & iProductClassID)(0).Item("ProductTypeID")

                ' With a connection definition set, the item must fit one of its component product
                ' classes. Without one, any in-stock match is accepted in the Else branch.
                If iConnectionDefinitionID > 0 Then
                    ' Goes through the temporary relation to the item's product row to read its
                    ' ProductClassID.
                    drTrackbleItem = drSelect(0).GetParentRow("Product_TrackableItem")
                    drConnectionDefinitionComponentProductClass = Me.dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductClassID=" & drTrackbleItem.Item("ProductClassID"))
                    iSupplierID = Me.GetRestrictedSupplier(drSelect(0).Item("ProductID"), Nothing, drSelect(0).Item("TrackableItemID"), 0)
                    drRestictIDNames = Me.dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)

                    ' When the definition's component for this product type names a supplier, the
                    ' item's SupplierID must equal it. Example: component supplier 4 and item
                    ' supplier 7 leave the function through Exit Function with its default result
                    ' and no message.
                    If Not (drRestictIDNames Is Nothing OrElse drRestictIDNames.Length <= 0 OrElse Common.IsNullOrEmpty(drRestictIDNames(0))) Then
                        drRestrictID = drRestictIDNames(0)
                        If Not Common.IsNullOrEmpty(drRestrictID.Item("SupplierID")) Then
                            iSupplierID = IIf(Common.IsNullOrEmpty(drRestrictID.Item("SupplierID")), 0, drRestrictID.Item("SupplierID"))
                            If iSupplierID <> drSelect(0).Item("SupplierID") Then
                                Exit Function
                            End If
                        End If
                    End If

                    If drConnectionDefinitionComponentProductClass.Length > 0 Then
                        ' A zero supplier from GetRestrictedSupplier rejects the item even though
                        ' its class fits the definition.
                        If iSupplierID = 0 Then
                            Return Nothing
                        Else
                            drProductTrackableItem = Me.AddTrackableItem(drSelect(0).Item("TrackableItemID"), GetCommissionProvider(drSelect(0).Item("ProductID"), drSelect(0).Item("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)
                            Return drProductTrackableItem
                        End If
                    Else
                        ' The message goes back through the ByRef chain to OnSerialNoScan, which
                        ' shows it instead of the generic not-found text. Nothing here clears it,
                        ' so a message from an earlier format attempt survives the later attempts.
                        strValMsg = Calritro.View.Common.mCommon.TranslateText("This item is invalid for this connection", String.Empty)
                    End If
                Else
                    drProductTrackableItemNew = Me.AddTrackableItem(drSelect(0).Item("TrackableItemID"), GetCommissionProvider(drSelect(0).Item("ProductID"), drSelect(0).Item("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)
                    Return drProductTrackableItemNew
                End If
            Else

            End If
            Return Nothing
        Catch ex As Exception
            ' Errors are shown here rather than raised, and the function then returns its default
            ' value.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            If cSession.dsCache.Relations.Contains("Product_TrackableItem") Then
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks the value up as a barcode first and falls back to matching ProductCode. Product types
    ''' 1, 2, 3 and 5 are routed to the phone, tariff and SIM selectors; any other type is rejected.
    ''' </summary>
    Private Sub ScanInBarCode(ByVal sValue As String)
        Try
            Dim dr() As DataRow
            Dim drProduct() As DataRow
            Dim iProductClassID As Integer
            Dim strProduct As String
            Dim dr1() As DataRow
            Dim iProductID As Integer
            ' When the barcode table is missing or empty, dr stays Nothing and the product code
            ' lookup runs instead.
            If dtProductBarcode IsNot Nothing AndAlso dtProductBarcode.Rows.Count > 0 Then
                dr = dtProductBarcode.Select("Barcode = '" & Replace(sValue, "'", "''") & "'")
            End If
            If dr Is Nothing OrElse dr.Length = 0 Then
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    dr = dtProduct.Select("ProductCode = '" & Replace(sValue, "'", "''") & "'")
                End If
            End If

            If dr IsNot Nothing AndAlso dr.Length <> 0 Then
                iProductID = dr(0).Item("ProductID")
                drProduct = dtProduct.Select("ProductID=" & iProductID)
                iProductClassID = drProduct(0).Item("ProductClassID")
                strProduct = drProduct(0).Item("ProductCode") & " - " & drProduct(0).Item("Name")
                dr1 = dtProductClass.Select("ProductClassID=" & iProductClassID)
                If dr1.Length > 0 Then
                    ' Products whose class has any other product type are refused before any
                    ' selector changes.
                    If dr1(0).Item("ProductTypeID") <> 1 And dr1(0).Item("ProductTypeID") <> 2 And dr1(0).Item("ProductTypeID") <> 3 And dr1(0).Item("ProductTypeID") <> 5 Then
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                If dr1(0).Item("ProductTypeID") = 1 Then
                    ' A failure to set SelectedValue is reported as an invalid product and stops
                    ' before the selection routine runs.
                    Try
                        cmbPhoneSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    Handsetselect()
                ElseIf dr1(0).Item("ProductTypeID") = 2 Or dr1(0).Item("ProductTypeID") = 3 Then
                    Try
                        cmbTariffSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    TariffSelect()
                ElseIf dr1(0).Item("ProductTypeID") = 5 Then
                    Try
                        cmbSIM.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    SelectSim()
                End If
            Else
                mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The scan box is cleared only after a successful selection, so a rejected code stays
            ' visible.
            txtSacnProductCode.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the routine for the product's type (Handsetselect, TariffSelect or
    ''' SelectSim) reports success. An unknown ProductID, a missing class or an unsupported type
    ''' returns False, with a message box for the last two cases.
    ''' </summary>
    Public Function SetProduct(ByVal ProductID As Integer) As Boolean
        Dim bProduct = False
        Dim dr() As DataRow
        Dim dr1() As DataRow
        Dim iProductClassID As Integer
        Dim p As Product
        Try
            dr = dtProduct.Select("ProductID=" & ProductID)
            If dr.Length = 0 Then
                bProduct = False
                Return bProduct
            End If
            iProductClassID = dr(0).Item("ProductClassID")
            dr1 = dtProductClass.Select("ProductClassID=" & iProductClassID)

            If dr1.Length > 0 Then
                If dr1(0).Item("ProductTypeID") <> 1 And dr1(0).Item("ProductTypeID") <> 2 And dr1(0).Item("ProductTypeID") <> 3 And dr1(0).Item("ProductTypeID") <> 5 Then
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    bProduct = False
                    Return bProduct
                End If
            Else
                mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                bProduct = False
                Return bProduct
            End If

            If dr1(0).Item("ProductTypeID") = 1 Then
                Try
                    cmbPhoneSearch.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    bProduct = False
                    Return bProduct
                End Try
                bProduct = Handsetselect()
            ElseIf dr1(0).Item("ProductTypeID") = 2 Or dr1(0).Item("ProductTypeID") = 3 Then
                Try
                    ' For tariffs, SearchDetails runs before the combo value is set, and any error
                    ' in either call counts as an invalid product.
                    SearchDetails(ProductID, 0, p)
                    cmbTariffSearch.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    bProduct = False
                    Return bProduct
                End Try
                ' The flag is set True just before TariffSelect runs. The combo is reset to 0 only
                ' if TariffSelect fails and the flag was cleared while it ran.
                rtnValPropProductIDs = True
                bProduct = TariffSelect()
                If bProduct = False AndAlso rtnValPropProductIDs = False Then
                    cmbTariffSearch.SelectedValue = 0
                End If
            ElseIf dr1(0).Item("ProductTypeID") = 5 Then
                Try
                    cmbSIM.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    bProduct = False
                    Return bProduct
                End Try
                bProduct = SelectSim()
            End If
        Catch ex As Exception
            bProduct = False
            ' bProduct is reset, but the exception still goes to the caller.
            Throw ex
        End Try
        Return bProduct
    End Function

    ''' <summary>
    ''' Finds the column that holds this class's identifier of the given format type. The class
    ''' tracking row gives a TrackableFormatID, and the column must be named "Format" plus that ID
    ''' and be tagged with the same format type. Example: ID 12 matches column "Format12". Returns
    ''' "" when there is no tracking row or an error occurs, and Nothing when no column matches.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        Dim drTrackableFormat() As DataRow
        Dim iTrackableFormatID As Integer
        Dim dcTrackableItem As DataColumn
        Try
            drTrackableFormat = Me.dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            If drTrackableFormat.Length > 0 Then
                iTrackableFormatID = drTrackableFormat(0).Item("TrackableFormatID")
            Else
                Return ""
            End If
            For Each dcTrackableItem In Me.dtTrackableItem.Columns
                If dcTrackableItem.ExtendedProperties.Contains("TrackableFormatTypeID") Then
                    If (dcTrackableItem.ExtendedProperties.Item("TrackableFormatTypeID") = iTrackableFormatTypeID _
                        AndAlso dcTrackableItem.ColumnName = "Format" & iTrackableFormatID) Then
                        Return dcTrackableItem.ColumnName
                    End If
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Collects every column of the trackable item table tagged with the format type, in column
    ''' order. Returns Nothing when none match, which ScanTrackableItem treats as nothing to search.
    ''' </summary>
    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim dcTrackableItem As DataColumn
        Dim strTrackableFormat() As String
        Dim iLastIndex As Integer
        Try
            For Each dcTrackableItem In Me.dtTrackableItem.Columns
                If dcTrackableItem.ExtendedProperties.Contains("TrackableFormatTypeID") Then
                    If (dcTrackableItem.ExtendedProperties.Item("TrackableFormatTypeID") = iTrackableFormatTypeID) Then
                        ' On the first match the array is still Nothing, so iLastIndex stays 0.
                        ' Example: with two matching columns, ReDim makes sizes 1 and then 2, each
                        ' match filling the new last slot.
                        If Not strTrackableFormat Is Nothing Then
                            iLastIndex = strTrackableFormat.Length
                        End If
                        ReDim Preserve strTrackableFormat(iLastIndex)
                        strTrackableFormat(iLastIndex) = dcTrackableItem.ColumnName
                    End If
                End If
            Next
            Return strTrackableFormat
        Catch ex As Exception
            Return strTrackableFormat
        End Try
    End Function

    ''' <summary>
    ''' Opens the trackable search dialog for one product and returns the chosen trackable item ID
    ''' on OK. Cancel or an error returns 0. The row filters set first remain on the shared tables'
    ''' default views after the dialog closes.
    ''' </summary>
    Private Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String) As Integer
        Dim frm As frmProductTrackableSearch = Nothing
        Try
            Me.dtTrackableItem.DefaultView.RowFilter = "ProductID=" & iProductID
            Me.dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
            frm = New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, 0, "", Nothing)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return frm.iSelectedTrackableItemID
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            If frm IsNot Nothing Then
                ' The dialog is disposed in Finally so it is released whatever the result.
                frm.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Tries the format checks in order (IMEI, SIM, generic serial) and stops at the first one that
    ''' succeeds. Only when all three fail is a message shown, using the collected validation text
    ''' if there is any. The serial box is cleared only on success.
    ''' </summary>
    Private Sub OnSerialNoScan()
        Try
            Dim strMemoryLostMessage As String = String.Empty
            If ScanIMEI(strMemoryLostMessage) = False Then
                If ScanSIM(strMemoryLostMessage) = False Then
                    If ScanSerialNumbers(strMemoryLostMessage) = False Then
                        If String.IsNullOrEmpty(strMemoryLostMessage) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "salestar connect")
                        Else
                            mCommon.MsgBox(strMemoryLostMessage, MsgBoxStyle.Information, "salestar connect")
                        End If
                        Exit Sub
                    End If
                End If
            End If
            txtScanSerial.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function ScanIMEI(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        drProduct = New Product
        Try
            ' A product with an ID of 0 or less is a miss, and the function then returns False,
            ' its default, so OnSerialNoScan goes on to the SIM format.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, frmBase.mTrackableFormatEnum.HandsetIMEI, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                txtScanSerial.Text = ""
                ' Product type 1 fills the handset details. Every other type goes to the SIM
                ' details.
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function ScanSerialNumbers(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        drProduct = New Product
        Try
            ' Same flow as ScanIMEI but searches the generic product serial columns, and it is the
            ' last format tried.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, frmBase.mTrackableFormatEnum.GenericProductSerial, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                txtScanSerial.Text = ""
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function ScanSIM(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        Try
            ' Unlike the other two scans, a hit stores the scanned text in strSerialNo and leaves
            ' the scan box for OnSerialNoScan to clear.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, frmBase.mTrackableFormatEnum.SIM, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                strSerialNo = txtScanSerial.Text
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the phone combo rejects the product or an error occurs. A False from
    ''' SearchDetails just skips AddPhone, and the totals and trackable display are still refreshed
    ''' and True is returned.
    ''' </summary>
    Private Function PopulateHandsetScandetails(ByVal p As Product) As Boolean
        'Update the ComboBox & Description if product found
        Try
            Try
                cmbPhoneSearch.SelectedValue = p.pProductID
            Catch ex As Exception
                mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "salestar connect")
                Return False
            End Try
            ' The scanned trackable item ID is passed along with the product so SearchDetails can
            ' work on that specific item.
            If SearchDetails(CLng(cmbPhoneSearch.SelectedValue), p.pTrackableItemID, p) Then
                AddPhone()
            End If
            ' Gross profit is recalculated before the deal value, and the selected device
            ' trackables are shown last, after both totals.
            CalculateGP()
            CalculateDealValue()
            DisplaySelectedDeviceTrackables()
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function
End Class
