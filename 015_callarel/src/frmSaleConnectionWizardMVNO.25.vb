' Handles the SIM step of a connection sale and builds insurance records for it. A scanned product
' or a typed SIM serial number becomes a Product, which is kept in txtSelectedSIM.Tag with its
' name in strSimCardComponent. GP and deal value are then recalculated, and a phone number read
' from the SIM fills the phone boxes if they are still empty. Two SetInsuranceData overloads each
' return a cWCS. One builds it from the current customer, the customer panel, the selected handset
' and the session; the other copies the saved insurance row for iConnectionID. Option Compare Text
' makes every string comparison in this file case-insensitive, including the blank checks on
' serial numbers.
Option Compare Text

#Region " Namespace "
Imports System.Text
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Spire.Pdf
#End Region

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region " Class Level Declarations "
#End Region

#Region " Constants "

#End Region


#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property PhoneNumber As String
#End If
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property EBusinessProcessID As Integer
#End If


#Region " Procedures"


#Region "Sim Scan"
    ''' <summary>
    ''' Selects the scanned product in cmbSIM by ID and returns False with a "Product not found"
    ''' message when the combo ends up with a negative SelectedIndex, or when setting the value
    ''' throws. On success it records the product, recalculates the totals, picks up the SIM's phone
    ''' number and refreshes the SIM text box. Any later error is shown as a critical message and
    ''' also returns False.
    ''' </summary>
    Private Function PopulateSimScandetails(p As Product) As Boolean
        Try
            Try
                cmbSIM.SelectedValue = p.pProductID
                If cmbSIM.SelectedIndex < 0 Then
                    mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Catch ex As Exception
                mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                Return False
            End Try

            ' The product and its name are stored before CalculateGP and CalculateDealValue run,
            ' so both calculations run only after the new SIM is in place.
            txtSelectedSIM.Tag = p
            strSimCardComponent = p.pName
            Me.CalculateGP()
            Me.CalculateDealValue()
            Dim strPhoneNoColumn As String = ""
            ' An empty column name means this product class has no phone-number column, so
            ' strPhoneNoSimCard keeps whatever value it held before.
            strPhoneNoColumn = GetTrackableColmunName(3, p.pProductClassID)
            If strPhoneNoColumn.Trim() <> "" Then
                ' A DBNull phone number becomes an empty string; both IIf branches read the same
                ' column, so evaluating both is harmless.
                strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strPhoneNoColumn)), "", p.pTrackableFormatNumber(strPhoneNoColumn))
            End If
            ' A number the user has already typed is never overwritten; the re-entry box gets the
            ' same value so the two entries match.
            If txtPhoneNo.Text.Trim() = "" Then
                txtPhoneNo.Text = strPhoneNoSimCard
                txtRePhoneNo.Text = strPhoneNoSimCard
            End If
            ' Only this scan path refreshes txtSelectedSIM's text here; PopulateSimDetails sets
            ' the Tag but does not call this.
            Me.DisplaySelectedSIMTrackables()
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This function calls server to get the SIM Productdetails on entering SIM serial no manually  
    ''' </summary>
    ''' <returns>True - SIM details fetched</returns>
    ''' <remarks></remarks>
    Private Function PopulateSimDetails(Optional ByVal bDealItem As Boolean = False, Optional ByVal dPrice As Decimal = 0.0D, Optional ByVal bVarifyUserRights As Boolean = True) As Boolean
        ' Resolves the SIM from a serial number through ScanTrackableItem; a product ID above zero
        ' counts as found. If found, it stores and prices the product and fills the phone number
        ' the same way as the scan path. If not, it clears the selection and returns False;
        ' exceptions show a message and return False.
        Try
            ' The text box is used only when strSerialNo is set but blank; a Nothing serial is
            ' passed on as Nothing.
            If strSerialNo IsNot Nothing AndAlso strSerialNo.Trim = "" Then strSerialNo = txtScanSerial.Text
            Dim p As Product = Me.ScanTrackableItem(strSerialNo, 2, False, bVarifyUserRights, "")
            If p.pProductID > 0 Then
                ' For a deal item, the cashback is zeroed and the price forced to dPrice before
                ' the product is stored, e.g. dPrice 10 gives pPrice 10 and pCashBack 0.
                If bDealItem = True Then p.pCashBack = 0 : p.pPrice = dPrice
                txtSelectedSIM.Tag = p
                strSimCardComponent = p.pName
                Me.CalculateGP()
                Me.CalculateDealValue()
                Dim strPhoneNoColumn As String = ""
                strPhoneNoColumn = GetTrackableColmunName(3, p.pProductClassID)
                If strPhoneNoColumn.Trim() <> "" Then
                    strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strPhoneNoColumn)), "", p.pTrackableFormatNumber(strPhoneNoColumn))
                End If
                If txtPhoneNo.Text.Trim() = "" Then
                    txtPhoneNo.Text = strPhoneNoSimCard
                    txtRePhoneNo.Text = strPhoneNoSimCard
                End If
                Return True
            Else
                ' Clearing strSerialNo to "" means the next call falls back to txtScanSerial,
                ' through the check at the top of this method.
                txtSelectedSIM.Tag = Nothing
                cmbSIM.SelectedValue = -1
                strSerialNo = ""
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    Private Function GetTrackableFormatTypeOnScan()
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Get Supplier for a commissionable product
    ''' </summary>
    ''' <param name="iProductID">ProductID for which commission has to be calculated</param>
    ''' <param name="dCommission">Commission value of the product</param>
    ''' <returns>SupplierID of the product </returns>
    ''' <remarks></remarks>
    Private Function GetSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0.0, Optional ByRef NonSaleStaffCommission As Decimal = 0.0) As Integer
        ' Filters dtConnectionComponent on the product and the current iConnectionID, e.g.
        ' "ProductID=15 and ConnectionID=7". The first match sets both ByRef commissions and
        ' returns CommissionProviderID. With no match the result is -1 and the ByRef values are
        ' left untouched. Any exception returns 0, and dCommission may already have been changed
        ' by then.
        Try
            Dim drSupplier() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
            If drSupplier.Length > 0 Then
                dCommission = CDec(drSupplier(0)("Commission"))
                NonSaleStaffCommission = CDec(drSupplier(0)("TotalNonSaleStaffCommission"))
                Return CInt(drSupplier(0)("CommissionProviderID"))
            End If
            Return -1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' It creates and populates insurance info
    ''' </summary>
    ''' <param name="iEBusinessProcessID">Connection ebusiness process</param>
    ''' <param name="iProductID">Product of which insurance record has to be created.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetInsuranceData(ByVal iEBusinessProcessID As Integer, ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Object
        ' Builds a new cWCS for a sale being made now. Customer, address and bank fields are
        ' filled only when drSaleCustomer is set, while dates, handset, store and premium are
        ' always filled. Any exception, such as cmbPhoneSearch.Tag not holding a Product, makes
        ' the method return Nothing.
        Try
            Dim wcs As New cWCS
            ' Side effect: the form-level iCustomerID is updated from the sale customer row.
            If Not drSaleCustomer Is Nothing Then iCustomerID = CInt(drSaleCustomer("CustomerID"))
            Dim dsCustomer As New DataSet
            dsCustomer = mdsCustomer
            dsCustomer = mdsAddress
            With wcs
                If Not drSaleCustomer Is Nothing Then
                    .CustomerID = drSaleCustomer("CustomerID")
                    .Title = IIf(IsDBNull(drSaleCustomer("Title")), "", drSaleCustomer("Title"))
                    .Initials = ""
                    .FirstName = drSaleCustomer("FirstName")
                    .Surname = drSaleCustomer("LastName")
                    .Street = RTrim(IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine1)), "", Trim(UcCustomerPanel2.AddressLine1) & " ") + _
                                              IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine2)), "", Trim(UcCustomerPanel2.AddressLine2) & " ") + _
                                              IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine3)), "", Trim(UcCustomerPanel2.AddressLine3) & " ") + _
                                              Trim(UcCustomerPanel2.AddressLine4))

                    .AddressLine2 = UcCustomerPanel2.City
                    .County = String.Empty
                    .Country = UcCustomerPanel2.State
                    .Postcode = UcCustomerPanel2.PostCode

                    ' The User fields receive exactly the same customer and panel values as the
                    ' first set.
                    .UserTitle = IIf(IsDBNull(drSaleCustomer("Title")), "", drSaleCustomer("Title"))
                    .UserInitials = ""
                    .UserFirstName = drSaleCustomer("FirstName")
                    .UserSurname = drSaleCustomer("LastName")
                    .UserStreet = RTrim(IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine1)), "", Trim(UcCustomerPanel2.AddressLine1) & " ") + _
                                             IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine2)), "", Trim(UcCustomerPanel2.AddressLine2) & " ") + _
                                             IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine3)), "", Trim(UcCustomerPanel2.AddressLine3) & " ") + _
                                             Trim(UcCustomerPanel2.AddressLine4))

                    .UserAddressLine2 = UcCustomerPanel2.City
                    .UserCounty = String.Empty
                    .UserCountry = UcCustomerPanel2.State
                    .UserPostcode = UcCustomerPanel2.PostCode

                    .AccountName = drSaleCustomer("AccountHolder")
                    .AccountNumber = drSaleCustomer("AccountNumber")
                    ' Dashes are stripped from the sort code, so "12-34-56" becomes "123456".
                    .SortCode = drSaleCustomer("BankSortCode").ToString.Replace("-", "")
                    ' When an insurance row already exists, its account number and sort code
                    ' replace the customer's; the account name still comes from the customer row.
                    If Not dtInsurance Is Nothing Then
                        If dtInsurance.Rows.Count > 0 Then
                            .AccountNumber = dtInsurance.Rows(0).Item("AccountNumber")
                            .SortCode = dtInsurance.Rows(0).Item("SortCode").ToString.Replace("-", "")
                        End If
                    End If
                    .BankName = IIf(IsDBNull(drSaleCustomer("BankName")), "", drSaleCustomer("BankName"))
                    .Branch = IIf(IsDBNull(drSaleCustomer("BranchName")), "", drSaleCustomer("BranchName"))
                    .BankPostCode = IIf(IsDBNull(drSaleCustomer("Bankpostcode")), "", drSaleCustomer("Bankpostcode"))
                    .BankAddress1 = IIf(IsDBNull(drSaleCustomer("BankAddressline1")), "", drSaleCustomer("BankAddressline1"))
                    .BankAddress2 = IIf(IsDBNull(drSaleCustomer("BankAddressline2")), "", drSaleCustomer("BankAddressline2"))
                    .BankAddress3 = IIf(IsDBNull(drSaleCustomer("BankAddressline3")), "", drSaleCustomer("BankAddressline3"))
                    .BankAddress4 = IIf(IsDBNull(drSaleCustomer("BankAddressline4")), "", drSaleCustomer("BankAddressline4"))
                    .BankCity = IIf(IsDBNull(drSaleCustomer("BankCity")), "", drSaleCustomer("BankCity"))
                    .BankCounty = IIf(IsDBNull(drSaleCustomer("BankState")), "", drSaleCustomer("BankState"))
                    ' When editing, BankValidity is True if an insurance row exists, falls back to
                    ' IsValidated if the table is empty, and is not assigned at all when
                    ' dtInsurance is Nothing.
                    If bIsEditConnection Then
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
                ' Both policy dates are today's date without a time, while ProcessDate uses Now
                ' and keeps the time.
                .PolicyPurchaseDate = Today
                .InsuranceStartDate = Today
                ' The product code and the store code come from web-service helpers that return ""
                ' on failure, so a service error blanks those fields instead of aborting the
                ' record.
                .ProductIDCode = Me.GetSupplierProductCode(iProductID, iSupplierID)
                .Make = CType(cmbPhoneSearch.Tag, Product).pMake
                .Model = CType(cmbPhoneSearch.Tag, Product).pModel
                .HandsetName = CType(cmbPhoneSearch.Tag, Product).pName
                .PhoneNumber = txtPhoneNo.Text
                .IMEI = strIMEI
                .StoreName = cSession.LogedInSiteName
                .StoreCode = Me.GetEBusinessProcessSortCode(iEBusinessProcessID, cSession.LogedInSiteID)
                .Salesman = cSession.UserFullName
                ' The premium is the product's Description text from dtProduct, not a numeric
                ' amount.
                .Premium = Me.GetInurancePremium(iProductID)
                .EBusinessProcessID = iEBusinessProcessID
                .ProcessDate = Now
                ' ConnectionID and ConnectionComponentID are not set here, unlike in the overload
                ' that copies a saved row.
                .InsuranceStatusID = 1
                .Note = strInsuranceNote
            End With
            Return wcs
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gets product description at supplier
    ''' </summary>
    ''' <param name="iProductID">Product for which insurance is created.</param>
    ''' <param name="iSupplierID">Supplier at which insurance is created.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSupplierProductCode(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As String
        Try
            ' Passes the session dealer code with the lookup; any exception gives "".
            Return Common.oWS.GetSupplierProductCode(iProductID, iSupplierID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Gets sort code of store to which sale is performed.
    ''' </summary>
    ''' <param name="iEBusinessProcessID">Current connection eBusinessprocessid</param>
    ''' <param name="iSiteID">Current site ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEBusinessProcessSortCode(ByVal iEBusinessProcessID As Integer, ByVal iSiteID As Integer) As String
        Try
            ' Uses the same pattern as GetSupplierProductCode: the dealer code is added and any
            ' exception yields "".
            Return Common.oWS.GetEBusinessProcessStoreCode(iEBusinessProcessID, iSiteID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Gets premium in form of description 
    ''' </summary>
    ''' <param name="iProductID">Product for which insurance is created </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInurancePremium(ByVal iProductID As Integer) As String
        Try
            ' Returns the Description of the first dtProduct row with this ID, or "" on an
            ' exception. When no row matches, the function ends without a Return, so the caller
            ' gets Nothing.
            Dim drDetails() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            If drDetails.Length > 0 Then
                Return CStr(drDetails(0)("Description").ToString)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' It displays trackable items on GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplaySelectedDeviceTrackables()
        ' Builds text such as "IMEI: X1, Other: P2" for the device box. In VB, a Nothing string
        ' equals String.Empty, so unset values are skipped like blank ones. If only the PIN is
        ' set, the text begins with ", Other: ". Errors are rethrown to the caller.
        Try
            Dim sb As New StringBuilder
            If strIMEI <> String.Empty Then sb.Append("IMEI: " + strIMEI)
            If strPINNo <> String.Empty Then sb.Append(", Other: " + strPINNo)
            txtSelectedDevice.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' It displays trackable items on GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplaySelectedSIMTrackables()
        ' Uses the same layout as the device text, e.g. "SIM: S1, (Phone No. on SIM): N1", and the
        ' same rule that Nothing counts as empty.
        Try
            Dim sb As New StringBuilder
            If strSerialNo <> String.Empty Then sb.Append("SIM: " + strSerialNo)
            If strPhoneNoSimCard <> String.Empty Then sb.Append(", (Phone No. on SIM): " + strPhoneNoSimCard)
            txtSelectedSIM.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' It creates and populates insurance info
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetInsuranceData() As Object
        ' Rebuilds a cWCS from the saved insurance row for the current iConnectionID, as used when
        ' editing a connection. It gives Nothing when dtInsurance is Nothing or empty. It also
        ' gives Nothing on any exception, including no row matching this connection.
        Dim drInsurance As DataRow
        Dim iEBusinessProcessID As Integer
        Try
            If dtInsurance Is Nothing OrElse dtInsurance.Rows.Count = 0 Then Exit Function
            ' Taking element 0 of an empty Select result throws, which the Catch turns into a
            ' Nothing result.
            drInsurance = dtInsurance.Select("ConnectionID=" & iConnectionID)(0)
            iEBusinessProcessID = CInt(drInsurance("EBusinessProcessID"))
            Dim wcs As New cWCS
            With wcs
                .Title = drInsurance("pTitle")
                .Initials = drInsurance("pInitials")
                .FirstName = drInsurance("pFirstName")
                .Surname = drInsurance("pSurname")
                .Street = drInsurance("pAddressLine1")
                .AddressLine2 = drInsurance.Item("pAddressLine2")
                .County = drInsurance.Item("pAddressLine3")
                .Country = drInsurance.Item("pAddressLine4")
                .Postcode = drInsurance.Item("pPostCode")

                .UserTitle = drInsurance("uTitle")
                .UserInitials = drInsurance("uInitials")
                .UserFirstName = drInsurance("uFirstName")
                .UserSurname = drInsurance("uSurname")
                .UserStreet = drInsurance("uAddressLine1")
                .UserAddressLine2 = drInsurance.Item("uAddressLine2")
                .UserCounty = drInsurance.Item("uAddressLine3")
                .UserCountry = drInsurance.Item("uAddressLine4")
                .UserPostcode = drInsurance.Item("uPostCode")

                .AccountName = drInsurance("AccountName")
                .AccountNumber = drInsurance.Item("AccountNumber")
                .SortCode = drInsurance.Item("SortCode")
                .PolicyPurchaseDate = CDate(drInsurance.Item("PolicyPurchaseDate"))
                .InsuranceStartDate = CDate(drInsurance.Item("InsuranceStartDate"))
                .ProductIDCode = drInsurance.Item("ProductIDCode")
                .Make = drInsurance("Make")
                .Model = drInsurance.Item("Model")
                .HandsetName = drInsurance.Item("HandsetName")
                .PhoneNumber = drInsurance.Item("MobileNumber")
                .IMEI = drInsurance.Item("IMEI")
                .StoreName = drInsurance.Item("StoreName")
                .StoreCode = IIf(IsDBNull(drInsurance("StoreCode")), "", drInsurance("StoreCode"))
                .Salesman = IIf(IsDBNull(drInsurance("Salesman")), "", drInsurance("Salesman"))
                .Note = IIf(IsDBNull(drInsurance("Note")), "", drInsurance("Note"))
                .EBusinessProcessID = drInsurance("EBusinessProcessID")
                .ProcessDate = drInsurance("ProcessDate")
                .InsuranceStatusID = drInsurance("InsuranceStatusID")
                ' The connection and component IDs are copied from the saved row, which the other
                ' overload leaves unset.
                .ConnectionID = drInsurance("ConnectionID")
                .ConnectionComponentID = drInsurance.Item("ConnectionComponentID")
                .BankName = IIf(IsDBNull(drInsurance("BankName")), "", drInsurance("BankName"))
                .Branch = IIf(IsDBNull(drInsurance("Branch")), "", drInsurance("Branch"))
                ' The bank address comes from the unprefixed columns (PostCode, AddressLine1 to 4,
                ' City, County), separate from the p and u address columns.
                .BankPostCode = IIf(IsDBNull(drInsurance("PostCode")), "", drInsurance("PostCode"))
                .BankAddress1 = IIf(IsDBNull(drInsurance("AddressLine1")), "", drInsurance("AddressLine1"))
                .BankAddress2 = IIf(IsDBNull(drInsurance("AddressLine2")), "", drInsurance("AddressLine2"))
                .BankAddress3 = IIf(IsDBNull(drInsurance("AddressLine3")), "", drInsurance("AddressLine3"))
                .BankAddress4 = IIf(IsDBNull(drInsurance("AddressLine4")), "", drInsurance("AddressLine4"))
                .BankCity = IIf(IsDBNull(drInsurance("City")), "", drInsurance("City"))
                .BankCounty = IIf(IsDBNull(drInsurance("County")), "", drInsurance("County"))
                .Premium = IIf(IsDBNull(drInsurance("Premium")), "", drInsurance("Premium"))
                ' Reaching this point means dtInsurance has rows, so in edit mode BankValidity is
                ' always True. drSaleCustomer is read only when not editing, and if it is Nothing
                ' the result is Nothing.
                If bIsEditConnection Then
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

            End With
            Return wcs
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#End Region

End Class
