' Handles the SIM and insurance steps of a sale connection wizard. A SIM is chosen either from an
' already scanned Product or by scanning the serial number. The chosen Product is stored on
' txtSelectedSIM.Tag, after which gross profit and deal value are recalculated and the phone
' number boxes are filled from the SIM's trackable number. Insurance details are returned as a
' cWCS object, built either from the current customer row, address panel and lookup calls, or
' (when editing a connection) from the stored insurance row for iConnectionID. The methods share
' form state such as strSerialNo, strPhoneNoSimCard, strIMEI, dtInsurance and drSaleCustomer, so
' the order in which they are called affects what each one sees.
Option Compare Text

Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Salestar.Reports
Imports Calritro.View.Presenter
Imports Calritro.View.UserControls
Imports Calritro.View.Sale
Imports System.ServiceProcess
Imports System.Management
Imports Microsoft.Office.Interop

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Shows the IMEI and PIN summary text written by DisplaySelectedDeviceTrackables.
    ''' </summary>
    Friend WithEvents txtSelectedDevice As System.Windows.Forms.TextBox

#Region "Variables"

    Public Property PhoneNumber As String

    Public Property EBusinessProcessID As Integer
    Dim mdsAddress As DataSet

    ''' <summary>
    ''' Name of the SIM product last accepted by PopulateSimScandetails or PopulateSimDetails.
    ''' </summary>
    Dim strSimCardComponent As String


#End Region

#Region "Methods"


    '  *************************************************************************
    Private Function PopulateSimScandetails(ByVal p As Product) As Boolean
        ' Selects an already scanned SIM Product in cmbSIM and applies it to the form, returning
        ' False when the product is not in the list or any step throws.
        Try

            ' Setting SelectedValue to an ID the combo does not hold leaves SelectedIndex at -1,
            ' and a binding error is treated the same way. Either case shows "Product not found"
            ' and returns before Tag or the totals are touched.
            Try
                Me.cmbSIM.SelectedValue = p.pProductID
                If Me.cmbSIM.SelectedIndex < 0 Then
                    MsgBox("Product not found", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Catch ex As Exception
                MsgBox("Product not found", MsgBoxStyle.Information, "salestar connect")
                Return False
            End Try

            ' The Product is kept on the Tag, the same place PopulateSimDetails stores it and
            ' clears it on failure.
            Me.txtSelectedSIM.Tag = p
            Me.strSimCardComponent = p.pName

            CalculateGP()

            CalculateDealValue()

            ' A blank column name means this product class has no phone number column, so
            ' strPhoneNoSimCard keeps its earlier value. A DBNull value becomes "".
            Dim strColumn As String = GetTrackableColmunName(3, p.pProductClassID)
            If strColumn.Trim <> "" Then
                strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strColumn)), "", p.pTrackableFormatNumber(strColumn))
            End If

            ' The number is copied only when the phone box is blank after trimming, so a number
            ' the user typed is never overwritten. Both the number and its confirmation box get
            ' the same value.
            If Me.txtPhoneNo.Text.Trim = "" Then
                Me.txtPhoneNo.Text = strPhoneNoSimCard
                Me.txtRePhoneNo.Text = strPhoneNoSimCard
            End If


            ' Only this scan path refreshes the SIM summary text shown to the user.
            DisplaySelectedSIMTrackables()

            Return True
        Catch ex As Exception
            ' Any other error is shown in a critical message box and reported to the caller as
            ' False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function


    '  *************************************************************************
    'arguement bDealItem is for auto select sim in case of deals.
    Private Function PopulateSimDetails(Optional ByVal bDealItem As Boolean = False, Optional ByVal dPrice As Decimal = 0, Optional ByVal bVarifyUserRights As Boolean = True) As Boolean
        ' Looks up the SIM by serial number through ScanTrackableItem and applies it like
        ' PopulateSimScandetails. It returns True only when a product with a positive ProductID is
        ' found.
        Try

            ' get voda mobile no from barcode.
            If Not Me.strSerialNo Is Nothing AndAlso Me.strSerialNo.Trim = "" Then
                Me.strSerialNo = Me.txtScanSerial.Text
            End If

            ' The result counts as found only when pProductID > 0. Any other value takes the
            ' clearing branch below.
            Dim p As Product = ScanTrackableItem(Me.strSerialNo, 2, False, bVarifyUserRights, "") ' New Product
            '  *************************************************************************
            '  *************************************************************************
            'Fix bug: in moile contract select existing customer, select particular phone and select two different sim's.
            ' both sims are high street the second sim fist all the details correctly except sim no.
            ' because trackable formate number is changed. so redeclare this variable,
            ' those variables vanged based on the item scanning.

            Dim strColumn As String
            '  *************************************************************************
            If p.pProductID > 0 Then
                ' Fix for Deal scanning.--> 25/11/2011
                If bDealItem Then
                    ' Deal items take their price from the deal. For example, bDealItem True with
                    ' the default dPrice of 0 gives a SIM priced at 0 with 0 cash back.
                    p.pCashBack = 0.0 ' Cash back should be zero for deal item
                    p.pPrice = dPrice
                End If
                ' End of fix for Dela scanning.

                Me.txtSelectedSIM.Tag = p
                Me.strSimCardComponent = p.pName

                CalculateGP()

                CalculateDealValue()

                ' Same phone-number column lookup as the scan path. strColumn is declared after
                ' the scan so it reflects the product just found.
                strColumn = GetTrackableColmunName(3, p.pProductClassID)
                If strColumn.Trim <> "" Then
                    strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strColumn)), "", p.pTrackableFormatNumber(strColumn))
                End If

                If Me.txtPhoneNo.Text.Trim = "" Then
                    Me.txtPhoneNo.Text = strPhoneNoSimCard
                    Me.txtRePhoneNo.Text = strPhoneNoSimCard
                End If

                Return True
            Else
                ' Clears the Tag and the combo selection (-1 matches no item) and blanks the
                ' serial. A blank serial makes the next call read txtScanSerial again.
                Me.txtSelectedSIM.Tag = Nothing
                Me.cmbSIM.SelectedValue = -1
                Me.strSerialNo = ""
                Return False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function

    '  *************************************************************************
    Private Function GetTrackableFormatTypeOnScan()
        Try


        Catch ex As Exception
            Throw ex
        End Try


    End Function

    '  *************************************************************************
    Private Function GetSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = Nothing, Optional ByRef NonSaleStaffCommission As Decimal = 0) As Integer
        ' Function modified to get commission from connection components table.
        'Run over datatable and return SupplierID of passed iProductID supplier (CommissionProviderID)

        Try
            ' Filters the connection components by product and the current connection, e.g.
            ' "ProductID=12 and ConnectionID=5". Only the first matching row is used; it sets both
            ' ByRef commissions and returns its CommissionProviderID.
            Dim r() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
            If r.Length > 0 Then
                dCommission = CType(r(0)("Commission"), Decimal)
                NonSaleStaffCommission = CType(r(0)("TotalNonSaleStaffCommission"), Decimal)
                Return CType(r(0)("CommissionProviderID"), Integer)
            End If

            ' With no matching row the ByRef arguments keep their incoming values and -1 is
            ' returned. Any exception, such as a DBNull cast, returns 0 instead.
            Return -1

        Catch ex As Exception
            ' allow post as per 1834: post anyways, remove the default value from prodhandset and prodsimcard
            Return 0
        End Try

    End Function

    '  *************************************************************************
    Private Function SetInsuranceData(ByVal iEBusinessProcessID As Integer, ByVal iProductID As Integer, ByVal iSupplierID As Integer)
        ' Builds a cWCS insurance record for a new sale from the current customer, the address
        ' panel, the selected phone and session data. Any exception makes the method return
        ' Nothing.
        Try
            Dim oWCS As New cWCS  'Create an object of the class that fills the fields in the web service
            ' Also updates iCustomerID from the sale customer row as a side effect.
            If Not drSaleCustomer Is Nothing Then iCustomerID = CType(drSaleCustomer("CustomerID"), Integer)

            Dim dsCustomer As New DataSet
            dsCustomer = Me.mdsCustomer
            dsCustomer = Me.mdsAddress

            With oWCS

                If Not drSaleCustomer Is Nothing Then
                    .CustomerID = drSaleCustomer("CustomerID")
                    .Title = IIf(IsDBNull(drSaleCustomer("Title")), "", drSaleCustomer("Title"))
                    .Initials = ""
                    .FirstName = drSaleCustomer("FirstName")
                    .Surname = drSaleCustomer("LastName")


                    .Street = RTrim(IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine1)), "", Trim(UcCustomerPanel2.AddressLine1) & " ") & IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine2)), "", Trim(UcCustomerPanel2.AddressLine2) & " ") & IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine3)), "", Trim(UcCustomerPanel2.AddressLine3) & " ") & Trim(UcCustomerPanel2.AddressLine4))
                    ' City is stored in AddressLine2 and State in Country, while County is left
                    ' empty.
                    .AddressLine2 = UcCustomerPanel2.City
                    .County = String.Empty
                    .Country = UcCustomerPanel2.State
                    .Postcode = UcCustomerPanel2.PostCode

                    ' The user name and address fields repeat the customer's own details.
                    .UserTitle = IIf(IsDBNull(drSaleCustomer("Title")), "", drSaleCustomer("Title"))
                    .UserInitials = ""
                    .UserFirstName = drSaleCustomer("FirstName")
                    .UserSurname = drSaleCustomer("LastName")


                    .UserStreet = RTrim(IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine1)), "", Trim(UcCustomerPanel2.AddressLine1) & " ") & IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine2)), "", Trim(UcCustomerPanel2.AddressLine2) & " ") & IIf(Common.IsNullOrEmpty(Trim(UcCustomerPanel2.AddressLine3)), "", Trim(UcCustomerPanel2.AddressLine3) & " ") & Trim(UcCustomerPanel2.AddressLine4))
                    .UserAddressLine2 = UcCustomerPanel2.City
                    .UserCounty = String.Empty
                    .UserCountry = UcCustomerPanel2.State
                    .UserPostcode = UcCustomerPanel2.PostCode


                    .AccountName = drSaleCustomer("AccountHolder")
                    .AccountNumber = drSaleCustomer("AccountNumber")
                    ' Dashes are stripped from the sort code, so "11-22-33" becomes "112233".
                    .SortCode = drSaleCustomer("BankSortCode").ToString.Replace("-", "")
                    'bank detials will be changed in insuarance table when bank auhentication is done in edit connecion wizard.
                    If Not dtInsurance Is Nothing Then
                        If dtInsurance.Rows.Count > 0 Then
                            ' When insurance rows exist, the first row's bank account number and
                            ' sort code replace the customer's.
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
                    ' When editing, BankValidity is "True" if insurance rows exist, otherwise the
                    ' customer's IsValidated. If dtInsurance is Nothing it is left unset. A new
                    ' connection always uses IsValidated.
                    If Me.bIsEditConnection Then
                        If Not dtInsurance Is Nothing Then
                            If dtInsurance.Rows.Count > 0 Then
                                .BankValidity = "True"
                            Else
                                .BankValidity = drSaleCustomer("IsValidated")

                            End If

                        End If

                    Else
                        .BankValidity = drSaleCustomer("IsValidated")
                    End If

                End If

                ' Purchase and start dates are today's date, while ProcessDate below also records
                ' the current time.
                .PolicyPurchaseDate = Today
                .InsuranceStartDate = Today
                .ProductIDCode = GetSupplierProductCode(iProductID, iSupplierID)

                ' cmbPhoneSearch.Tag must hold a Product. If it does not, the cast throws and the
                ' whole method returns Nothing.
                .Make = CType(Me.cmbPhoneSearch.Tag, Product).pMake
                .Model = CType(Me.cmbPhoneSearch.Tag, Product).pModel
                .HandsetName = CType(Me.cmbPhoneSearch.Tag, Product).pName
                .PhoneNumber = txtPhoneNo.Text
                .IMEI = strIMEI

                .StoreName = cSession.LogedInSiteName
                ' Store code comes from the web service for this process and the logged-in site,
                ' and is "" if the call fails.
                .StoreCode = GetEBusinessProcessSortCode(iEBusinessProcessID, cSession.LogedInSiteID)
                .Salesman = cSession.UserFullName
                ' The premium is the Description text of the product's row in dtProduct.
                .Premium = GetInurancePremium(iProductID)
                .EBusinessProcessID = iEBusinessProcessID 'Connection Process type (For Example: Mobile Contract)
                .ProcessDate = Now 'Current Date and time
                .InsuranceStatusID = 1

                ' The note comes from the shared strInsuranceNote, so it is the same value for
                ' every instance of this form.
                .Note = strInsuranceNote

            End With
            Return oWCS

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    '  *************************************************************************
    Private Function GetSupplierProductCode(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As String

        Try

            ' Supplier product code from the web service, scoped by the session dealer code. Any
            ' failure yields "".
            Return Common.oWS.GetSupplierProductCode(iProductID, iSupplierID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    '  *************************************************************************
    Private Function GetEBusinessProcessSortCode(ByVal iEBusinessProcessID As Integer, ByVal iSiteID As Integer) As String

        Try

            ' Store code lookup keyed by process, site and dealer code. Any failure yields "".
            Return Common.oWS.GetEBusinessProcessStoreCode(iEBusinessProcessID, iSiteID, cSession.DealerCode)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    '  *************************************************************************
    Private Function GetInurancePremium(ByVal iProductID As Integer) As String

        Dim rOpDvRows() As DataRow
        Try

            ' Only the first row with this ProductID is read, and its Description is returned as
            ' the premium text. An exception yields "".
            rOpDvRows = Me.dtProduct.Select("ProductID=" & iProductID)

            If rOpDvRows.Length > 0 Then
                Return rOpDvRows(0).Item("Description").ToString
            End If
        Catch ex As Exception
            Return ""
        End Try


    End Function


    '  *************************************************************************
    Private Sub DisplaySelectedDeviceTrackables()
        Try


            Dim sb As New StringBuilder
            ' Builds the device summary text. For example, IMEI "123" and PIN "9" give "IMEI: 123,
            ' Other: 9".
            If Not Me.strIMEI = String.Empty Then sb.Append("IMEI: " & Me.strIMEI)
            If Not Me.strPINNo = String.Empty Then sb.Append(", Other: " & Me.strPINNo)

            Me.txtSelectedDevice.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '  *************************************************************************
    Private Sub DisplaySelectedSIMTrackables()
        Try

            Dim sb As New StringBuilder
            ' Builds the SIM summary text. For example, serial "8944" with SIM number "0700" gives
            ' "SIM: 8944, (Phone No. on SIM): 0700".
            If Not Me.strSerialNo = String.Empty Then sb.Append("SIM: " & Me.strSerialNo)
            If Not Me.strPhoneNoSimCard = String.Empty Then sb.Append(", (Phone No. on SIM): " & Me.strPhoneNoSimCard)

            Me.txtSelectedSIM.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Set insuarancedata on editconnection wizard load
    ''' </summary>
    Private Function SetInsuranceData()
        ' Returns Nothing when there is no insurance table, no current row for iConnectionID, or
        ' any read error, such as DBNull in a column read without a guard.
        Try
            If Me.dtInsurance Is Nothing Then Return Nothing
            ' CurrentRows leaves deleted rows out, so a record deleted in this session is not
            ' rebuilt.
            If Me.dtInsurance.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then Return Nothing

            ' If several current rows match the connection, only the first one is used.
            Dim dr As DataRow = Me.dtInsurance.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            Dim iEBusinessProcessID As Integer = dr.Item("EBusinessProcessID")
            Dim oWCS As New cWCS  'Create an object of the class that fills the fields in the web service

            With oWCS
                ' Columns prefixed "p" fill the main name and address fields and "u" the user
                ' fields. AddressLine3 and AddressLine4 map to County and Country.
                .Title = dr.Item("pTitle")
                .Initials = dr.Item("pInitials")
                .FirstName = dr.Item("pFirstName")
                .Surname = dr.Item("pSurname")
                .Street = dr.Item("pAddressLine1")
                .AddressLine2 = dr.Item("pAddressLine2")
                .County = dr.Item("pAddressLine3")
                .Country = dr.Item("pAddressLine4")
                .Postcode = dr.Item("pPostCode")

                .UserTitle = dr.Item("uTitle")
                .UserInitials = dr.Item("uInitials")
                .UserFirstName = dr.Item("uFirstName")
                .UserSurname = dr.Item("uSurname")
                .UserStreet = dr.Item("uAddressLine1")
                .UserAddressLine2 = dr.Item("uAddressLine2")
                .UserCounty = dr.Item("uAddressLine3")
                .UserCountry = dr.Item("uAddressLine4")
                .UserPostcode = dr.Item("uPostCode")

                .AccountName = dr.Item("AccountName")
                .AccountNumber = dr.Item("AccountNumber")
                .SortCode = dr.Item("SortCode")
                .PolicyPurchaseDate = dr.Item("PolicyPurchaseDate")
                .InsuranceStartDate = dr.Item("InsuranceStartDate")
                .ProductIDCode = dr.Item("ProductIDCode")
                .Make = dr.Item("Make")
                .Model = dr.Item("Model")
                .HandsetName = dr.Item("HandsetName")
                .PhoneNumber = dr.Item("MobileNumber")
                .IMEI = dr.Item("IMEI")
                .StoreName = dr.Item("StoreName")
                ' Only StoreCode, Salesman, Note and the bank and premium columns are checked for
                ' DBNull. The other columns are assigned directly.
                .StoreCode = IIf(IsDBNull(dr.Item("StoreCode")), "", dr.Item("StoreCode"))
                .Salesman = IIf(IsDBNull(dr.Item("Salesman")), "", dr.Item("Salesman"))
                .Note = IIf(IsDBNull(dr.Item("Note")), "", dr.Item("Note"))
                .EBusinessProcessID = dr.Item("EBusinessProcessID")
                .ProcessDate = dr.Item("ProcessDate")
                .InsuranceStatusID = dr.Item("InsuranceStatusID")
                ' The connection and component IDs are copied only in this overload, which ties
                ' the object to the existing insurance record.
                .ConnectionID = dr.Item("ConnectionID")
                .ConnectionComponentID = dr.Item("ConnectionComponentID")
                .BankName = IIf(IsDBNull(dr.Item("BankName")), "", dr.Item("BankName"))
                .Branch = IIf(IsDBNull(dr.Item("Branch")), "", dr.Item("Branch"))
                ' The bank address is read from the unprefixed PostCode, AddressLine1–4, City and
                ' County columns.
                .BankPostCode = IIf(IsDBNull(dr.Item("PostCode")), "", dr.Item("PostCode"))
                .BankAddress1 = IIf(IsDBNull(dr.Item("AddressLine1")), "", dr.Item("AddressLine1"))
                .BankAddress2 = IIf(IsDBNull(dr.Item("AddressLine2")), "", dr.Item("AddressLine2"))
                .BankAddress3 = IIf(IsDBNull(dr.Item("AddressLine3")), "", dr.Item("AddressLine3"))
                .BankAddress4 = IIf(IsDBNull(dr.Item("AddressLine4")), "", dr.Item("AddressLine4"))
                .BankCity = IIf(IsDBNull(dr.Item("City")), "", dr.Item("City"))
                .BankCounty = IIf(IsDBNull(dr.Item("County")), "", dr.Item("County"))
                .Premium = IIf(IsDBNull(dr.Item("Premium")), "", dr.Item("Premium"))

                ' Execution reaches here only when dtInsurance has a current row, so edit mode
                ' always gives "True". Outside edit mode, drSaleCustomer must be set for
                ' IsValidated to be read.
                If Me.bIsEditConnection Then
                    If Not dtInsurance Is Nothing Then
                        If dtInsurance.Rows.Count > 0 Then
                            .BankValidity = "True"
                        Else
                            .BankValidity = drSaleCustomer("IsValidated")

                        End If

                    End If

                Else
                    .BankValidity = drSaleCustomer("IsValidated")
                End If
            End With
            Return oWCS

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Shared insurance note, one value for all form instances, which SetInsuranceData copies into
    ''' each new cWCS.
    ''' </summary>
    Public Shared strInsuranceNote As String

End Class
