' Handles scans on the Vodafone connection wizard. A product barcode or code, or a serial number,
' is looked up in the form's product, barcode and trackable-item tables, and a matched item is
' added to the current sale through UpdateCurrentSalesItem. A serial scan is tried as an IMEI
' first and then as a SIM. The SIM path keeps the SIM product on txtSelectedSIM.Tag, recalculates
' GP and fills the phone-number boxes. SetInsuranceData builds a cWCS insurance record from the
' sale customer row, the customer panel, the device on txtSelectedDevice.Tag and web-service
' lookups. Option Compare Text makes VB string comparisons such as = and <> case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mCommon

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Vodafone Tablet Purchase Code"


    ''' <summary>
    ''' Tries sValue as a Barcode in dtProductBarcode first, then as a ProductCode in dtProduct. A
    ''' product is returned only through AddTrackableItem; every other path leaves the function's
    ''' default value as the result.
    ''' </summary>
    Private Function ScanInBarCode(ByVal sValue As String) As Product

        Try
            Dim drProduct() As DataRow = New DataRow() {}
            If Not dtProductBarcode Is Nothing AndAlso dtProductBarcode.Rows.Count > 0 Then
                ' Single quotes are doubled so the value stays a literal inside the Select filter,
                ' e.g. O'Neil becomes O''Neil.
                drProduct = dtProductBarcode.Select(String.Format("Barcode ='{0}'", sValue.Replace("'", "''")))
            End If

            If drProduct.Length = 0 Then
                If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    drProduct = dtProduct.Select(String.Format("ProductCode='{0}'", sValue.Replace("'", "''")))
                End If
            End If

            If Not drProduct.Length = 0 Then
                ' The matched row's ProductID is looked up again in dtProduct to get its class,
                ' code and name. If that ID is not in dtProduct, drProductTemp(0) throws and the
                ' Catch shows the message.
                Dim iProductID As Integer = CInt(drProduct(0)("ProductID"))
                Dim drProductTemp As DataRow() = dtProduct.Select("ProductID=" & iProductID)
                Dim iProductClassID As Integer = CInt(drProductTemp(0)("ProductClassID"))
                Dim iConnectabilityTypeID As Integer
                Dim sProductName As String = drProductTemp(0)("ProductCode") & " - " & drProductTemp(0)("Name")
                Dim drProductClassTemp As DataRow() = dtProductClass.Select("ProductClassID=" & iProductClassID)
                ' Only classes with ProductTypeID 1 go on; other types get the IMEI validation
                ' message. A product whose class row is missing is not stopped here.
                If (drProductClassTemp.Length > 0) AndAlso (drProductClassTemp(0)("ProductTypeID") <> 1) Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_HandsetIMEIValidate"), MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If
                iConnectabilityTypeID = drProductTemp(0)("ConnectabilityTypeID")
                ' Only trackable products with ConnectabilityTypeID 2 or 3 open the item picker.
                ' VB's And and Or evaluate both sides. Non-trackable products exit without a
                ' result.
                If drProductTemp(0)("bTrackable") And (iConnectabilityTypeID = 2 Or iConnectabilityTypeID = 3) Then
                    Dim iTrackableItemID As Integer = Me.ShowTrackableItemScreen(iProductID, iProductClassID, sProductName)
                    ' Zero means the picker was cancelled or failed, since ShowTrackableItemScreen
                    ' returns its default 0 in those cases.
                    If iTrackableItemID = 0 Then
                        Exit Function
                    End If

                    Return AddTrackableItem(iTrackableItemID, 0)
                Else
                    Exit Function
                End If


            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


    ''' <summary>
    ''' Finds the dtTrackableItem column that holds a given format type for a product class. The
    ''' class's TrackableFormatID comes from dtProductClassTracking. The column must be named
    ''' "Format" plus that ID, e.g. ID 7 gives "Format7", and must carry the same
    ''' TrackableFormatTypeID in its ExtendedProperties. Returns "" when there is no mapping, no
    ''' matching column, or any error.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String

        Try
            Dim iTrackableFormatID As Integer
            Dim drTrackableFormat As DataRow() = dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            If drTrackableFormat.Length > 0 Then
                iTrackableFormatID = drTrackableFormat(0)("TrackableFormatID")
            Else
                Return ""
            End If
            For Each dc As DataColumn In dtTrackableItem.Columns
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso dc.ColumnName = "Format" & iTrackableFormatID Then
                    Return dc.ColumnName
                End If
            Next
            Return ""

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Collects, in column order, the names of every dtTrackableItem column tagged with the given
    ''' format type. Before each ReDim Preserve, iCount is set to the current length, so the first
    ''' match lands at index 0 and the second at 1. Returns Nothing when nothing matches, and on
    ''' error returns the names gathered so far.
    ''' </summary>
    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim sColumnNames() As String
        Try
            Dim iCount As Integer
            For Each dc As DataColumn In dtTrackableItem.Columns
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID Then
                    If Not sColumnNames Is Nothing Then
                        iCount = sColumnNames.Length
                    End If
                    ReDim Preserve sColumnNames(iCount)
                    sColumnNames(iCount) = dc.ColumnName
                End If
            Next

            Return sColumnNames
        Catch ex As Exception
            Return sColumnNames
        End Try

    End Function


    ''' <summary>
    ''' Filters the default views of dtTrackableItem to the product and dtProductClassTracking to
    ''' the class, then shows frmProductTrackableSearch modally. The filters stay set after it
    ''' closes. Returns the chosen item ID on OK; otherwise, including after an exception, it
    ''' returns the Integer default 0.
    ''' </summary>
    Private Function ShowTrackableItemScreen(ByVal iProductID As Integer, _
                                           ByVal iProductClassID As Integer, ByVal sProductName As String) As Integer

        Try
            dtTrackableItem.DefaultView.RowFilter = "ProductID=" & iProductID
            dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
            ' Using disposes the dialog once iSelectedTrackableItemID has been read.
            Using frm As New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog = DialogResult.OK Then
                Return frm.iSelectedTrackableItemID
            End If
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function



    ''' <summary>
    ''' Treats the serial box as an IMEI first and then as a SIM. The not-found message appears only
    ''' when both fail, and exceptions are ignored.
    ''' </summary>
    Private Sub OnSerialNoScan()
        Try

            If ScanIMEI() <> True Then
                If Not ScanSIM() Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The code box is cleared only on a match, so a failed code stays visible for correction.
    ''' </summary>
    Private Sub OnBarProductCodeScan()
        Try
            Dim oProduct As New Product
            oProduct = ScanInBarCode(txtSacnProductCode.Text.Trim)
            If oProduct.pProductID > 0 Then
                txtSacnProductCode.Text = ""
                UpdateCurrentSalesItem(0, -1, oProduct.pTrackableItemID)
            Else
                MsgBox(GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the trimmed serial with format type 1. On a match it clears the box and adds the
    ''' trackable item to the current sale.
    ''' </summary>
    Private Function ScanIMEI() As Boolean
        Dim oProduct As New Product
        ScanIMEI = False
        Try
            oProduct = ScanTrackableItem(txtScanSerial.Text.Trim, 1)
            If oProduct.pProductID > 0 Then
                txtScanSerial.Text = ""
                UpdateCurrentSalesItem(0, -1, oProduct.pTrackableItemID)
                Return True
            End If
        Catch ex As Exception
            ScanIMEI = False
        End Try
    End Function

    ''' <summary>
    ''' Wraps PopulateSimDetails so that an exception reads as "not a SIM" and lets OnSerialNoScan
    ''' show its message.
    ''' </summary>
    Private Function ScanSIM() As Boolean
        ScanSIM = False
        Try
            ScanSIM = PopulateSimDetails()
        Catch ex As Exception
            ScanSIM = False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the trimmed serial with format type 2. For a deal item, cashback is zeroed and
    ''' dPrice replaces the price before the product is stored on txtSelectedSIM.Tag. With no match
    ''' the Tag is cleared and False is returned.
    ''' </summary>
    Private Function PopulateSimDetails(Optional ByVal bDealItem As Boolean = False, Optional ByVal dPrice As Decimal = 0, Optional ByVal bVarifyUserRights As Boolean = True) As Boolean
        PopulateSimDetails = False
        Try
            Dim oProduct As New Product
            oProduct = ScanTrackableItem(txtScanSerial.Text.Trim, 2, False, bVarifyUserRights)
            If oProduct.pProductID > 0 Then
                PopulateSimDetails = True
                If bDealItem Then
                    oProduct.pCashBack = 0
                    oProduct.pPrice = dPrice
                End If
                txtSelectedSIM.Tag = oProduct

                strSimCardComponent = oProduct.pName
                ' Runs after the SIM product is on the Tag and its name is in strSimCardComponent.
                CalculateGP()
                ' The SIM's phone number is read from the class's Tel format column. When no such
                ' column exists, strPhoneNoSimCard keeps whatever value it already had.
                Dim strSelectedTrackableColumnName As String = GetTrackableColmunName(mConst.TrackableFormatType.Tel, oProduct.pProductClassID)
                If strSelectedTrackableColumnName.Trim <> "" Then
                    ' A DBNull number becomes "" so the text boxes never receive DBNull.
                    strPhoneNoSimCard = IIf(IsDBNull(oProduct.pTrackableFormatNumber(strSelectedTrackableColumnName)), "", oProduct.pTrackableFormatNumber(strSelectedTrackableColumnName))
                End If
                ' Both phone boxes are filled only when the phone box is empty, so a number
                ' already typed is not overwritten.
                If txtPhoneNo.Text.Trim = "" Then
                    txtPhoneNo.Text = strPhoneNoSimCard
                    txtRePhoneNo.Text = strPhoneNoSimCard
                End If
            Else
                txtSelectedSIM.Tag = Nothing
                PopulateSimDetails = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            PopulateSimDetails = False
        End Try
    End Function

    Private Function GetTrackableFormatTypeOnScan()
        Try

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Reads the connection-component row for the product in the current iConnectionID. Both
    ''' commissions are passed back ByRef, and CommissionProviderID is the return value. A missing
    ''' row returns -1 and leaves the ByRef values unchanged; an exception returns 0.
    ''' </summary>
    Private Function GetSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional ByRef NonSaleStaffCommission As Decimal = 0) As Integer


        Try
            Dim drTemp As DataRow() = dtConnectionComponent.Select("ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
            If drTemp.Length > 0 Then
                dCommission = drTemp(0)("Commission")
                NonSaleStaffCommission = drTemp(0)("TotalNonSaleStaffCommission")
                Return drTemp(0)("CommissionProviderID")
            End If
            Return -1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns a filled cWCS, or Nothing if any step throws, for example when txtSelectedDevice.Tag
    ''' holds no Product. Customer, address and bank fields are set only when drSaleCustomer exists.
    ''' The product, device, store and date fields are always set.
    ''' </summary>
    Private Function SetInsuranceData(ByVal iEBusinessProcessID As Integer, ByVal iProductID As Integer, ByVal iSupplierID As Integer)
        Try
            Dim oWCS As New cWCS


            With oWCS
                If Not Me.drSaleCustomer Is Nothing Then
                    .CustomerID = drSaleCustomer.Item("CustomerID")
                    .Title = IIf(IsDBNull(Me.drSaleCustomer.Item("Title")), "", Me.drSaleCustomer.Item("Title"))
                    .Initials = ""
                    .FirstName = drSaleCustomer.Item("FirstName")
                    .Surname = drSaleCustomer.Item("LastName")

                    .Street = RTrim(IIf(IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine1)), "", Trim(UcCustomerPanel2.AddressLine1) + " ") + _
                                    IIf(IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine2)), "", Trim(UcCustomerPanel2.AddressLine2) + " ") + _
                                    IIf(IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine3)), "", Trim(UcCustomerPanel2.AddressLine3) + " ") + _
                                    Trim(UcCustomerPanel2.AddressLine4))
                    ' Policyholder address fields come from UcCustomerPanel2, while the User*
                    ' fields below come from the customer row.
                    .AddressLine2 = UcCustomerPanel2.City
                    .County = String.Empty
                    .Country = UcCustomerPanel2.State
                    .Postcode = UcCustomerPanel2.PostCode

                    .UserTitle = IIf(IsDBNull(Me.drSaleCustomer.Item("Title")), "", Me.drSaleCustomer.Item("Title"))
                    .UserInitials = ""
                    .UserFirstName = drSaleCustomer.Item("FirstName")
                    .UserSurname = drSaleCustomer.Item("LastName")
                    .UserStreet = IIf(IsDBNull(Me.drSaleCustomer.Item("Street")), "", Me.drSaleCustomer.Item("Street"))
                    .UserAddressLine2 = IIf(IsDBNull(Me.drSaleCustomer.Item("Town")), "", Me.drSaleCustomer.Item("Town"))
                    .UserCounty = IIf(IsDBNull(Me.drSaleCustomer.Item("addressline3")), "", Me.drSaleCustomer.Item("addressline3"))
                    .UserCountry = IIf(IsDBNull(Me.drSaleCustomer.Item("State")), "", Me.drSaleCustomer.Item("State"))
                    .UserPostcode = IIf(IsDBNull(Me.drSaleCustomer.Item("PostCode")), "", Me.drSaleCustomer.Item("PostCode"))


                    ' Account details come from the customer row, but the first dtInsurance row,
                    ' when present, replaces the account number and sort code. Hyphens are
                    ' removed, so "12-34-56" becomes "123456".
                    .AccountName = drSaleCustomer.Item("AccountHolder")
                    .AccountNumber = drSaleCustomer.Item("AccountNumber")
                    .SortCode = drSaleCustomer("BankSortCode").ToString.Replace("-", "")
                    If Not dtInsurance Is Nothing Then
                        If dtInsurance.Rows.Count > 0 Then
                            .AccountNumber = dtInsurance.Rows(0)("AccountNumber")
                            .SortCode = dtInsurance.Rows(0)("SortCode").ToString.Replace("-", "")
                        End If
                    End If

                    .BankName = IIf(IsDBNull(Me.drSaleCustomer.Item("BankName")), "", Me.drSaleCustomer.Item("BankName"))
                    .Branch = IIf(IsDBNull(Me.drSaleCustomer.Item("BranchName")), "", Me.drSaleCustomer.Item("BranchName"))
                    .BankPostCode = IIf(IsDBNull(Me.drSaleCustomer.Item("Bankpostcode")), "", Me.drSaleCustomer.Item("Bankpostcode"))
                    .BankAddress1 = IIf(IsDBNull(Me.drSaleCustomer.Item("BankAddressline1")), "", Me.drSaleCustomer.Item("BankAddressline1"))
                    .BankAddress2 = IIf(IsDBNull(Me.drSaleCustomer.Item("BankAddressline2")), "", Me.drSaleCustomer.Item("BankAddressline2"))
                    .BankAddress3 = IIf(IsDBNull(Me.drSaleCustomer.Item("BankAddressline3")), "", Me.drSaleCustomer.Item("BankAddressline3"))
                    .BankAddress4 = IIf(IsDBNull(Me.drSaleCustomer.Item("BankAddressline4")), "", Me.drSaleCustomer.Item("BankAddressline4"))
                    .BankCity = IIf(IsDBNull(Me.drSaleCustomer.Item("BankCity")), "", Me.drSaleCustomer.Item("BankCity"))
                    .BankCounty = IIf(IsDBNull(Me.drSaleCustomer.Item("BankState")), "", Me.drSaleCustomer.Item("BankState"))
                    ' When editing with insurance rows, BankValidity is True. When editing with no
                    ' rows, it takes IsValidated. When editing with dtInsurance Nothing, it is
                    ' left unset. A new connection always takes IsValidated.
                    If Me.bIsEditConnection Then
                        If Not dtInsurance Is Nothing Then
                            If dtInsurance.Rows.Count > 0 Then
                                .BankValidity = True
                            Else
                                .BankValidity = drSaleCustomer("IsValidated")
                            End If
                        End If
                    Else
                        .BankValidity = drSaleCustomer("IsValidated")
                    End If

                End If
                ' Both insurance dates take today's date, while ProcessDate below takes the
                ' current date and time.
                .PolicyPurchaseDate = Today
                .InsuranceStartDate = Today
                .ProductIDCode = GetSupplierProductCode(iProductID, iSupplierID)
                .Make = CType(Me.txtSelectedDevice.Tag, Product).pMake
                .Model = CType(Me.txtSelectedDevice.Tag, Product).pModel
                .HandsetName = CType(Me.txtSelectedDevice.Tag, Product).pName
                .PhoneNumber = txtPhoneNo.Text
                .IMEI = strIMEI
                .StoreName = cSession.LogedInSiteName
                .StoreCode = GetEBusinessProcessSortCode(iEBusinessProcessID, LogedInSiteID)
                .Salesman = cSession.UserFullName
                ' The premium is the product's Description text from dtProduct.
                .Premium = GetInurancePremium(iProductID)
                .EBusinessProcessID = iEBusinessProcessID
                .ProcessDate = Now
                .InsuranceStatusID = 1
                .Note = strInsuranceNote
            End With

            Return oWCS
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Asks the oWS web service for the supplier's code for this product under the session dealer
    ''' code, and returns "" on any error.
    ''' </summary>
    Private Function GetSupplierProductCode(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As String

        Try
            Return oWS.GetSupplierProductCode(iProductID, iSupplierID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Gets the store code for the e-business process and site from oWS, and returns "" on any
    ''' error.
    ''' </summary>
    Private Function GetEBusinessProcessSortCode(ByVal iEBusinessProcessID As Integer, ByVal iSiteID As Integer) As String
        Try
            Return oWS.GetEBusinessProcessStoreCode(iEBusinessProcessID, iSiteID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the product's Description as text. When no row matches, the function falls through
    ''' to its default Nothing; "" is returned only on an exception.
    ''' </summary>
    Private Function GetInurancePremium(ByVal iProductID As Integer) As String
        Try
            Dim drTemp As DataRow() = dtProduct.Select("ProductID=" & iProductID)
            If drTemp.Length > 0 Then
                Return drTemp(0)("Description").ToString
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

End Class
