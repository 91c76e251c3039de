' Handles the scanning steps of the sale connection wizard. A product code or barcode selects a
' handset, tariff or SIM by product type and runs the matching selection routine. A serial scan
' tries trackable format types in this order: 1 (IMEI), 2 (SIM), 5 (serial numbers) and 3 (phone
' number). ScanTrackableItem looks for available items in each cached column tagged with the
' format type, may ask for a user right for aged stock, and checks the connection definition's
' product classes and supplier. It adds a temporary DataRelation to the session cache and removes
' it in Finally. Option Compare Text makes the VB `=` string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Variables"


    ''' <summary>
    ''' Searched first by ScanInBarCode on its Barcode column; when it is Nothing or empty, the
    ''' lookup falls back to ProductCode in dtProduct.
    ''' </summary>
    Private dtProductBarcode As DataTable
    ''' <summary>
    ''' Maps a ProductClassID and TrackableFormatTypeID pair to a TrackableFormatID; read by
    ''' GetTrackableColmunName and filtered before the trackable search dialog opens.
    ''' </summary>
    Private dtProductClassTracking As DataTable
    Private iProductClassID As Integer


    ''' <summary>
    ''' When True, ScanTrackableItem skips the stock-age right prompt. It is set only after
    ''' VerifyUserRight succeeds, so one approval covers every later scan while it stays True.
    ''' </summary>
    Private bVerifiedUserRights As Boolean

    ''' <summary>
    ''' SetProduct sets this to True before TariffSelect, and clears the tariff combo only if
    ''' TariffSelect fails and this flag is False by the time it returns.
    ''' </summary>
    Private rtnValPropProductIDs As Boolean

#End Region

    ''' <summary>
    ''' Read by the four Scan* functions through OnSerialNoScan and cleared once a scan is handled.
    ''' </summary>
    Friend WithEvents txtScanSerial As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cleared at the end of ScanInBarCode only when a product was routed; an invalid value is left
    ''' in the box.
    ''' </summary>
    Friend WithEvents txtSacnProductCode As System.Windows.Forms.TextBox

    Public WriteOnly Property ConnectionDefinitionID() As Integer
        Set(value As Integer)
            iConnectionDefinitionID = value
            ' Only a positive ID loads definition details; zero or negative leaves
            ' ScanTrackableItem without connection restrictions.
            If iConnectionDefinitionID > 0 Then SetConnectionDefinitionDetail(iConnectionDefinitionID)

        End Set
    End Property


#Region "Scanbarcode"
    ''' <summary>
    ''' Returns the Product from AddTrackableItem when an available item is accepted, and otherwise
    ''' an empty Product. pProductID is -1 when the aged-stock right is refused. strValMsg is set
    ''' only when the item's product class is not part of the connection definition.
    ''' </summary>
    Private Function ScanTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, _
                   Optional bCheckWithConnectionDefinition As Boolean = False, _
                   Optional ByVal bEnableUserRightValidation As Boolean = True, _
                   Optional ByRef strValMsg As String = "") As Product
        Try
            Dim dr() As DataRow

            Dim rtnValObjProduct As New Product

            Dim dsTemp As New DataSet
            Dim dcParentColumn As DataColumn
            Dim dcChildColumn As DataColumn
            Dim drelProductTrackableItem As DataRelation
            Dim intSysVarVal As Integer
            Dim intScanStocAgeValue As Integer

            Dim strColNames As String()
            ''CEK010- 2014-12-19 Added Add on search 
            strColNames = GetTrackableColmunNames(iTrackableFormatTypeID)
            ' Nothing means no column is tagged with this format type, so nothing can match.
            If strColNames Is Nothing Then
                Return rtnValObjProduct
            End If

            dcParentColumn = dtProduct.Columns("ProductID")
            dcChildColumn = dtTrackableItem.Columns("ProductID")
            ' Links each trackable item to its product row so GetParentRow can read the product
            ' class below. The relation name must be unique in the cache, which is why Finally
            ' removes it; otherwise the next call's Add would fail.
            drelProductTrackableItem = New DataRelation("Product_TrackableItem", dcParentColumn, dcChildColumn)
            ' Switched off before Add so the new relation's constraints are not checked against
            ' the cached rows at that point.
            cSession.dsCache.EnforceConstraints = False
            cSession.dsCache.Relations.Add(drelProductTrackableItem)
            For Each strColName As String In strColNames
                ' Quotes are doubled for the filter literal, for example AB'1 gives
                ' Format3='AB''1' and ItemStatusID=1. Only status-1 items are found, and the loop
                ' stops at the first column with any match.
                dr = cSession.dsCache.Tables("tblTrackableItem").Select(strColName & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1")
                If dr.Length > 0 Then


                    'CFSS-59 By removing the if condition outer login, new login verification added
                    ' verification done without rule change property.
                    If bEnableUserRightValidation AndAlso Not bVerifiedUserRights AndAlso _
                        cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso _
                        cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso _
                        cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then

                        ' System setting 98 holds a stock-age threshold; a value of 0 or less
                        ' disables the right check.
                        intSysVarVal = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                        If intSysVarVal > 0 Then
                            intScanStocAgeValue = 0
                            For Each drTempItem As DataRow In dr
                                ' The comparison is case-insensitive under Option Compare Text,
                                ' and only the first matching row's StockAgeValue is used.
                                If drTempItem(strColName).ToString() = sValue Then
                                    intScanStocAgeValue = drTempItem("StockAgeValue")
                                    Exit For
                                End If
                            Next

                            ' Example: threshold 90 and StockAgeValue 120 prompt for the right; a
                            ' StockAgeValue of 90 does not.
                            If intScanStocAgeValue > intSysVarVal Then
                                If Not frmUserRightsValidate.VerifyUserRight(1101, 2, cSession.LogedInEmployeeID, True) Then
                                    ' -1 fails every caller's greater-than-zero test with no
                                    ' message set, so OnSerialNoScan moves on to the next format
                                    ' type.
                                    rtnValObjProduct.pProductID = -1
                                    Return rtnValObjProduct
                                End If
                                bVerifiedUserRights = True
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next
            ' dr always holds the last Select result, because GetTrackableColmunNames returns
            ' either Nothing or at least one name. An empty dr therefore means no column matched.
            If dr.Length > 0 Then
                Dim iProductClassID As Integer
                Dim iProductTypeID As Integer

                'Trackable item exists
                'CFSS-67
                iProductClassID = dtProduct.Select("ProductID=" & dr(0)("ProductID"))(0)("ProductClassID")
                iProductTypeID = dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID")
                If iConnectionDefinitionID > 0 Then

                    Dim drProductSet As DataRow
                    ' Works only while the temporary relation exists, and gives the product row
                    ' whose class is checked against the definition.
                    drProductSet = dr(0).GetParentRow("Product_TrackableItem")

                    Dim dn() As DataRow

                    ' The product classes the connection definition allows; an empty result leads
                    ' to the invalid-item message.
                    dn = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductClassID=" & drProductSet("ProductClassID"))

                    ' This default supplier is kept unless the definition component for this
                    ' product type names its own supplier.
                    Dim iSupplierID As Integer = GetRestrictedSupplier(dr(0)("ProductID"), Nothing, dr(0)("TrackableItemID"), 0)
                    Dim dlDevices() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
                    ' Only the first component row of this product type is considered.
                    If dlDevices IsNot Nothing AndAlso dlDevices.Length > 0 AndAlso Not Common.IsNullOrEmpty(dlDevices(0)) Then
                        Dim dwDeviceToScan As DataRow = dlDevices(0)
                        'Start:20-06-2012; Verifying the scanned serial against the allowed supplier
                        If Not Common.IsNullOrEmpty(dwDeviceToScan("SupplierID")) Then
                            'Connection Definition has a supplier

                            iSupplierID = IIf(Common.IsNullOrEmpty(dwDeviceToScan("SupplierID")), 0, dwDeviceToScan("SupplierID"))
                            ' If the item's supplier differs from the definition's supplier, an
                            ' empty Product is returned with no message.
                            If iSupplierID <> dr(0)("SupplierID") Then
                                Return rtnValObjProduct
                            End If
                        End If
                        'End: 20-06-2012; Verifying the scanned serial against the allowed supplier
                    End If
                    If dn.Length > 0 Then


                        ' Example: no restricted supplier and no definition supplier leave
                        ' iSupplierID at 0, and the item is rejected silently.
                        If iSupplierID = 0 Then
                            Return rtnValObjProduct
                        Else

                            ' The result of AddTrackableItem becomes the scan result; all other
                            ' arguments are passed as -1.
                            Return AddTrackableItem(dr(0)("TrackableItemID"), GetCommissionProvider(dr(0)("ProductID"), dr(0)("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)

                        End If

                    Else
                        ' This is the only path that fills strValMsg; OnSerialNoScan shows it if
                        ' every format type fails.
                        strValMsg = mCommon.TranslateText("This item is invalid for this connection", String.Empty)
                        Return rtnValObjProduct
                    End If
                Else
                    'Connection Definition is NOTHING

                    Return AddTrackableItem(dr(0)("TrackableItemID"), GetCommissionProvider(dr(0)("ProductID"), dr(0)("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)
                End If
            End If
            Return rtnValObjProduct
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            ' Callers treat the empty Product as not found, so a failed scan never adds anything.
            Return New Product
        Finally
            ' Runs on every exit, including the early returns, so each call starts without the
            ' relation.
            If (cSession.dsCache.Relations.Contains("Product_TrackableItem")) Then
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Routes a scanned product code or barcode by product type: 1 goes to the phone combo and
    ''' Handsetselect, 2 or 3 to the tariff combo and TariffSelect, and 5 to the SIM combo and
    ''' SelectSim. Any other type, a missing class, or a failed SelectedValue assignment shows the
    ''' invalid-product message.
    ''' </summary>
    Private Sub ScanInBarCode(ByVal sValue As String)
        Try
            Dim dr() As DataRow = New DataRow() {}

            If (dtProductBarcode IsNot Nothing AndAlso dtProductBarcode.Rows.Count > 0) Then
                dr = dtProductBarcode.Select("Barcode = '" & Replace(sValue, "'", "''") & "'")
            End If

            If dr.Length = 0 Then
                If (dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0) Then
                    dr = dtProduct.Select("ProductCode = '" & Replace(sValue, "'", "''") & "'")
                End If
            End If

            'Search for product code 
            If dr.Length <> 0 Then
                Dim iProductID As Integer
                Dim iProductClassID As Integer
                Dim Product As String
                Dim drProductClass() As DataRow
                iProductID = dr(0)("ProductID")
                ' Reloads from dtProduct because dr may hold barcode rows, which this code reads
                ' only for ProductID.
                dr = dtProduct.Select("ProductID=" & iProductID)
                iProductClassID = dr(0)("ProductClassID")
                Product = dr(0)("ProductCode") & " - " & dr(0)("Name")
                drProductClass = dtProductClass.Select("ProductClassID=" & iProductClassID)
                If drProductClass.Length > 0 Then
                    ' Product types 1, 2, 3 and 5 are the only ones routed below.
                    If drProductClass(0)("ProductTypeID") <> 1 And drProductClass(0)("ProductTypeID") <> 2 And drProductClass(0)("ProductTypeID") <> 3 And drProductClass(0)("ProductTypeID") <> 5 Then
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                If drProductClass(0)("ProductTypeID") = 1 Then
                    Try
                        cmbPhoneSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End Try
                    Handsetselect()
                ElseIf drProductClass(0)("ProductTypeID") = 2 Or drProductClass(0)("ProductTypeID") = 3 Then
                    Try
                        cmbTariffSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End Try
                    TariffSelect()
                ElseIf drProductClass(0)("ProductTypeID") = 5 Then
                    Try
                        cmbSIM.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End Try

                    SelectSim()
                End If

            Else
                mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            txtSacnProductCode.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same routing as ScanInBarCode to a product ID and returns the selection
    ''' routine's result. An unknown ProductID returns False with no message. A missing class, an
    ''' unsupported type or a failed combo assignment returns False after the invalid-product
    ''' message.
    ''' </summary>
    Public Function SetProduct(ByVal ProductID As Integer) As Boolean
        Dim blnRtn As Boolean = False
        Dim drProduct() As DataRow
        Dim iProductClassID As Integer
        Dim drProductClass() As DataRow

        Try
            drProduct = dtProduct.Select("ProductID=" & ProductID)
            If drProduct.Length = 0 Then
                blnRtn = False
                ' Exit Function returns the function's own default of False, not blnRtn; both are
                ' False here.
                Exit Function
            End If
            iProductClassID = drProduct(0)("ProductClassID")

            drProductClass = dtProductClass.Select("ProductClassID=" & iProductClassID)
            If drProductClass.Length > 0 Then
                If drProductClass(0)("ProductTypeID") <> 1 And drProductClass(0)("ProductTypeID") <> 2 And drProductClass(0)("ProductTypeID") <> 3 And drProductClass(0)("ProductTypeID") <> 5 Then
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                    blnRtn = False
                    Exit Function
                End If
            Else
                mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                blnRtn = False
                Exit Function
            End If

            If drProductClass(0)("ProductTypeID") = 1 Then
                Try
                    cmbPhoneSearch.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                    blnRtn = False
                    Exit Function
                End Try
                blnRtn = Handsetselect()
            ElseIf drProductClass(0)("ProductTypeID") = 2 Or drProductClass(0)("ProductTypeID") = 3 Then
                Try
                    cmbTariffSearch.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                    blnRtn = False
                    Exit Function
                End Try
                'CFSS-545
                rtnValPropProductIDs = True
                blnRtn = TariffSelect()
                If Not blnRtn AndAlso Not rtnValPropProductIDs Then
                    ' Clearing the combo undoes the assignment above when the tariff cannot be
                    ' selected.
                    cmbTariffSearch.SelectedValue = 0
                End If
            ElseIf drProductClass(0)("ProductTypeID") = 5 Then
                Try
                    cmbSIM.SelectedValue = ProductID
                Catch ex As Exception
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "calritro connect")
                    blnRtn = False
                    Exit Function
                End Try

                blnRtn = SelectSim()
            End If
        Catch ex As Exception
            blnRtn = False
            ' blnRtn is set before rethrowing, but the caller receives the exception, not a return
            ' value.
            Throw ex
        End Try

        Return blnRtn
    End Function

    ''' <summary>
    ''' Finds the TrackableFormatID for the class and type, then the column named "Format" plus that
    ''' ID and tagged with the same type. Example: class 7 and type 1 mapped to ID 12 give
    ''' "Format12". It returns "" when there is no mapping or on error, and Nothing when no column
    ''' matches.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        Try
            Dim drTrackableFormat() As DataRow
            Dim iTrackableFormatID As Integer
            drTrackableFormat = dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            If drTrackableFormat.Length > 0 Then
                iTrackableFormatID = drTrackableFormat(0)("TrackableFormatID")
            Else
                Return ""
            End If
            For Each dc As DataColumn In dtTrackableItem.Columns
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso _
                dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso _
                dc.ColumnName = "Format" & iTrackableFormatID Then
                    Return dc.ColumnName
                End If
            Next

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Collects every dtTrackableItem column whose TrackableFormatTypeID extended property equals
    ''' the type, and returns Nothing when none match.
    ''' </summary>
    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim astrTrackableFormat() As String
        Dim iTrackableFormatID As Integer

        Try


            For Each dc As DataColumn In dtTrackableItem.Columns
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso _
                dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID Then

                    If Not astrTrackableFormat Is Nothing Then
                        ' Example: the first match finds the array Nothing, so the index stays 0
                        ' and the array gets length 1. The second match uses index 1 and the array
                        ' grows to length 2.
                        iTrackableFormatID = astrTrackableFormat.Length
                    End If
                    ReDim Preserve astrTrackableFormat(iTrackableFormatID)
                    astrTrackableFormat(iTrackableFormatID) = dc.ColumnName

                End If
            Next

            Return astrTrackableFormat
        Catch ex As Exception

            ' An exception, such as a non-numeric extended property value in the comparison,
            ' returns the names collected so far.
            Return astrTrackableFormat
        End Try
    End Function

    'Start:2008-07-03
    Private Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String) As Integer

        Try
            Dim fSearchSerial As frmProductTrackableSearch
            dtTrackableItem.DefaultView.RowFilter = "ProductID=" & iProductID
            dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
            fSearchSerial = New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, 0, "", Nothing)
            fSearchSerial.CalritroOwner = Me
            fSearchSerial.StartPosition = FormStartPosition.CenterParent
            If fSearchSerial.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim iSelectedID As Integer = fSearchSerial.iSelectedTrackableItemID
                fSearchSerial.Dispose()
                Return iSelectedID
            End If
            fSearchSerial.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Tries format types in order IMEI, SIM, serial numbers, phone number, and the first success
    ''' wins. sValMsg is shared ByRef, so a message set by an earlier attempt survives later
    ''' failures and is shown in place of the generic not-found text.
    ''' </summary>
    Private Sub OnSerialNoScan()
        Try
            Dim sValMsg As String = String.Empty

            ''Search for IMEI
            If Not ScanIMEI(sValMsg) Then
                ''Search for SIM
                If Not ScanSIM(sValMsg) Then
                    ''Search for Serial Number
                    If Not ScanSerialNumbers(sValMsg) Then
                        ''Search for Phone Number
                        If Not ScanPhoneNumber(sValMsg) Then
                            If String.IsNullOrEmpty(sValMsg) Then
                                mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                            Else
                                mCommon.MsgBox(sValMsg, MsgBoxStyle.Information, "calritro connect")
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Reached only after a successful scan; a failed scan leaves the text for correction.
            txtScanSerial.Text = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Looks up format type 1 using the trimmed scan text. A found phone goes to the handset
    ''' routine and anything else to the SIM routine. If nothing is found the Try ends and the
    ''' function returns its default of False.
    ''' </summary>
    Private Function ScanIMEI(Optional ByRef strValMsg As String = "") As Boolean
        Dim objProdDetails As New Product
        Try

            objProdDetails = ScanTrackableItem(txtScanSerial.Text.Trim(), 1, False, True, strValMsg)
            If objProdDetails.pProductID > 0 Then
                txtScanSerial.Text = ""

                'Start: 25-Julu-2011 Calritroconnect_-38 if its a phone use other method to set the data
                If objProdDetails.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(objProdDetails)
                Else
                    Return PopulateSimScandetails(objProdDetails)
                End If
                'End: 25-Julu-2011 Calritroconnect_-38

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    Private Function ScanSerialNumbers(Optional ByRef strValMsg As String = "") As Boolean
        Dim objProdDetails As New Product
        Try
            ' Same as ScanIMEI, but for format type 5.
            objProdDetails = ScanTrackableItem(txtScanSerial.Text.Trim(), 5, False, True, strValMsg)
            If objProdDetails.pProductID > 0 Then
                txtScanSerial.Text = ""

                'Start: 25-Julu-2011 Calritroconnect-38 If phone, select phone
                If objProdDetails.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(objProdDetails)
                Else
                    Return PopulateSimScandetails(objProdDetails)
                End If
                'End: 25-Julu-2011 Calritroconnect-38
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    Private Function ScanSIM(Optional ByRef strValMsg As String = "") As Boolean
        Dim objProdDetails As Product
        Try

            objProdDetails = ScanTrackableItem(txtScanSerial.Text.Trim(), 2, False, True, strValMsg)
            If objProdDetails.pProductID > 0 Then
                ' Keeps the untrimmed scan text and leaves the box as it is; OnSerialNoScan clears
                ' it afterwards.
                strSerialNo = txtScanSerial.Text

                If objProdDetails.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(objProdDetails)
                Else
                    Return PopulateSimScandetails(objProdDetails)
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    Private Function ScanPhoneNumber(Optional ByRef strValMsg As String = "") As Boolean
        Dim objProdDetails As Product
        Try

            objProdDetails = ScanTrackableItem(txtScanSerial.Text.Trim(), 3, False, True, strValMsg)
            If objProdDetails.pProductID > 0 Then
                ' Same as ScanSIM, but for format type 3.
                strSerialNo = txtScanSerial.Text

                If objProdDetails.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(objProdDetails)
                Else
                    Return PopulateSimScandetails(objProdDetails)
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Selects the scanned handset and adds the phone only when SearchDetails returns True. GP,
    ''' deal value and the trackable display are refreshed either way, and the result is True unless
    ''' something throws.
    ''' </summary>
    Private Function PopulateHandsetScandetails(ByVal p As Product) As Boolean

        Try
            Try
                ' Throws when the product cannot be selected in the phone combo, which is reported
                ' as product not found.
                cmbPhoneSearch.SelectedValue = p.pProductID

            Catch ex As Exception
                mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                Return False
            End Try

            'Start: 23-08-2011 Calritroconnect_50; Save typed IMEI in Details() to be used for scanin IMEI.

            If SearchDetails(CInt(CLng(cmbPhoneSearch.SelectedValue)), p.pTrackableItemID, p) Then Call AddPhone()
            CalculateGP()
            CalculateDealValue()
            ''CFSS-58
            DisplaySelectedDeviceTrackables()
            'End: 23-08-2011 Calritroconnect_50; Save typed IMEI in Details() to be used for scanin IMEI.
            Return True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try

    End Function

#End Region

End Class
