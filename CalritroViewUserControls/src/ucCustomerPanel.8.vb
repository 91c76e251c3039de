' Validates a customer's bank sort code and account number through an integration web service,
' saves the validated account and bank address, reloads stored customer addresses into the address
' panel, and checks a pre-pay customer's address history. bankValidate calls FindBankDetail and
' keeps the bank name, branch and address in member fields, setting mbBankValided only on success.
' UpdateBankAccountdetails saves only when that flag is set, so bankValidate must succeed first.
' It copies those fields into the customer's bank account and address rows, saves the changes
' through oWS, and mirrors them into drSaleCustomer. The three Set…Address routines fill
' UcAddressPanel1 from stored fields, and ValidatePrePayCustomer enforces a 36-month address
' history.
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsi

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ' Description:       Bank Details for non finance deals.
    ' Date:              25/03/2008
    ' Changes Made:      Added Bank validation
    '*****************************************************************************************************************

    ' Date:              20/08/08
    ' Changes Made:      Verfiy customer's address according to the total time in the customer address.
    '******************************************************************************************************************

    '*********************************************************************************************
    'Project        : Bank Details for non finance deals
    'Description    :Bank validation
    'Date Changed   :07/04/2008
    'Change Details :To store address information of bank
    '*******************************************************************************************************************
    Public Sub bankValidate()
        Dim oIntegration As wsIntegration
        Dim drBank As DataRow

        Try
            ' mboolChangeInputs is copied into mboolBankdetailsChange before it is cleared, so the
            ' fact that the inputs changed survives this call even though the change flag itself
            ' is reset.
            If mboolChangeInputs = True Then ' Sets the saveRequired to True if the user changes the accountNumber or sortCode
                mboolBankdetailsChange = True
            Else
                mboolBankdetailsChange = False
            End If
            ' Clearing the flag first means every early exit below (empty inputs, missing URL,
            ' failed lookup) leaves the account not validated; only the success branch sets it
            ' back to True.
            mbBankValided = False
            mboolChangeInputs = False ' mboolChangeInputs is reset after finding the bank
            ' The baseline values are recorded before the emptiness checks, so later change
            ' tracking compares against whatever was submitted here, even if validation then
            ' stops.
            mstrInitialSortcode = txtbankSortCode.Text.Trim 'Track the changes in accountNumber and SortCode during a user session
            mstrInitialAccountNumber = txtBankAccountNumber.Text.Trim
            If txtbankSortCode.Text.Trim = "" Then
                MsgBox("Bank sort code is required.", MsgBoxStyle.Information, sApplicationName) ' Validates the data entry
                Exit Sub
            End If
            If txtBankAccountNumber.Text.Trim = "" Then
                MsgBox("Account number is required.", MsgBoxStyle.Information, sApplicationName) ' Validates the data
                Exit Sub
            End If
            ' Concatenating with "" turns Nothing into an empty string, so an unset URL and an
            ' empty one are both caught by this single test.
            If msBankServiceAddress & "" = "" Then
                MsgBox("Bank service URL is missing.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            End If
            oIntegration = New wsIntegration

            ' The whole server path is upper-cased before the replace, so the match on "WSMAIN"
            ' ignores case and the other segments also end up upper case; for example
            ' "srv/wsMain/Main.asmx" becomes "SRV/wsIntegration/MAIN.ASMX".
            oIntegration.Url = ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' The untrimmed textbox values are sent here, although the emptiness checks above used
            ' trimmed text. The returned DataSet is kept in mdsBank until UpdateBankAccountdetails
            ' overwrites it with its save result.
            mdsBank = oIntegration.FindBankDetail(txtbankSortCode.Text, txtBankAccountNumber.Text, msBankServiceAddress, msBankAccountCode, msBankLicenceNumber)

            ' A missing tblBank, or an empty tblBank with no usable tblError row, gives the
            ' generic message; an empty tblBank with error rows shows the service's own text; any
            ' bank row counts as success.
            If mdsBank.Tables("tblBank") Is Nothing Then
                MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            ElseIf mdsBank.Tables("tblBank").Rows.Count = 0 Then
                If mdsBank.Tables("tblError") Is Nothing Then
                    MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                    Exit Sub
                ElseIf mdsBank.Tables("tblError").Rows.Count = 0 Then
                    MsgBox("Invalid sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                    Exit Sub
                Else
                    ' Only the first error row is reported, even if the service returns several.
                    MsgBox(mdsBank.Tables("tblError").Rows(0).Item("Error").ToString, MsgBoxStyle.Information, sApplicationName)
                    Exit Sub
                End If
            Else

                MsgBox("Bank account details are valid", MsgBoxStyle.Information, sApplicationName)

                ' Both flags are set; UpdateBankAccountdetails tests mbBankValided before saving
                ' anything.
                mbBankValided = True
                mbBankValid = True
                ' Only the first returned bank row is used.
                drBank = mdsBank.Tables("tblBank").Rows(0)
                ' Concatenating a DBNull column with "" yields an empty string, so a missing value
                ' does not throw here.
                mstrBankName = drBank.Item("Name") & ""
                mstrBranchName = drBank.Item("Branch") & ""

                'Bank address changes
                '*****************************************************************************'
                mstrBankPostCode = drBank.Item("PostCode") & ""
                ' These address fields stay in member fields until UpdateBankAccountdetails writes
                ' them to tblAddress and drSaleCustomer.
                mstrBankAddress1 = drBank.Item("Address1") & ""
                mstrBankAddress2 = drBank.Item("Address2") & ""
                mstrBankAddress3 = drBank.Item("Address3") & ""
                mstrBankAddress4 = drBank.Item("Address4") & ""
                mstrBankCity = drBank.Item("Town") & ""
                mstrBankState = drBank.Item("County") & ""
                '*****************************************************************************'
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception, including a web service failure, leaves both validation flags False.
            mbBankValided = False
            mbBankValid = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only after the validated details have been saved. It returns False when the
    ''' user lacks the right to reuse another customer's details, when an exception occurs, or when
    ''' mbBankValided is False, in which case it falls through with the default Boolean.
    ''' </summary>
    Public Function UpdateBankAccountdetails() As Boolean
        Dim dsCustomer As DataSet
        Dim drBankAccount As DataRow
        Dim drAddress As DataRow
        Dim dsBankdetail As DataSet
        Dim sCurrentSortCode As String
        Dim sCurrentAccNum As String
        Dim iCustomerBankAccountCTypeFlag As Integer
        Dim drCustomerBankDetail() As DataRow
        Dim mbIsNewAccount As Boolean
        Dim iAge As Integer
        Try
            ' Starts as True; only the rights refusal below sets it to False.
            mboolUserRights = True
            ' Looks up accounts for this dealer that already carry the entered sort code and
            ' account number, so the rights check can tell whether they belong to someone else.
            dsBankdetail = oWS.ExistingBankDetailsFor(txtbankSortCode.Text.Trim, txtBankAccountNumber.Text.Trim, DealerCode) ' Checks for the Credentials of the dealer to update the account belongs to another customer

            ' Rows(0) on both tables assumes at least one row each; an empty table throws, which
            ' the Catch reports as a message and a False result.
            dsCustomer = oWS.ListCustomerBankAccount(iCustomerID, DealerCode) ' Retrieves the customer's datasets.
            drBankAccount = dsCustomer.Tables("tblCustomerBankAccount").Rows(0)
            drAddress = dsCustomer.Tables("tblAddress").Rows(0)  ' Finds whether a bank is validated with different account numbers for same bank sortcode.. Check mboolchangeinputs and save required 
            If mboolIsNotNewAccount Then
                sCurrentSortCode = drBankAccount.Item("BankSortcode")
                sCurrentAccNum = drBankAccount.Item("AccountNumber")
                ' The stored sort code and account number are compared with the trimmed entries
                ' only for an existing account, marking whether the user changed them.
                If sCurrentSortCode <> txtbankSortCode.Text.Trim Or sCurrentAccNum <> txtBankAccountNumber.Text.Trim Then
                    mboolIsInitialAcountDetailsChange = True
                Else
                    mboolIsInitialAcountDetailsChange = False
                End If
            End If
            ' When matching accounts exist, the first table is filtered for this customer. If none
            ' are this customer's, the details are treated as new; for example, matches only for
            ' customer 17 while iCustomerID is 42 give an empty array with upper bound -1, so
            ' mbIsNewAccount is True.
            If dsBankdetail.Tables("tblCustomerBankAccount").Rows.Count > 0 Then
                drCustomerBankDetail = dsBankdetail.Tables(0).Select("CustomerID =" & iCustomerID)
                If drCustomerBankDetail.GetUpperBound(0) < 0 Then

                    mbIsNewAccount = True
                Else
                    mbIsNewAccount = False
                End If

            Else

                mbIsNewAccount = False
            End If
            'Added the following code for new change request for changes in Bank validation 11th March 2008
            If mbBankValided = True Then
                '' Update tasks related to change Request       
                ''Popup to allow users to edit validated sort codes and account numbers

                If mboolIsNotNewAccount And mboolIsInitialAcountDetailsChange Then
                    ' Both branches assign 6, so the test that follows passes whenever the details
                    ' were validated.
                    iCustomerBankAccountCTypeFlag = 6 'When making changes
                Else
                    iCustomerBankAccountCTypeFlag = 6 'When creating bank account for the customer
                End If

                If iCustomerBankAccountCTypeFlag = 6 Then
                    If mbIsNewAccount Then
                        ' If the user lacks this right, the textboxes and flags are restored from
                        ' the stored bank row, mboolUserRights becomes False and nothing is saved.
                        If Not frmUserRightsValidate.VerifyUserRight(1025, enumSecurityContext.Insert, LogedInEmployeeID, True) Then
                            MsgBox("You don't have rights to enter used bank sort code and account number for other customer." & vbNewLine & _
                                   "Please enter valid sort code and account number.", MsgBoxStyle.Information, sApplicationName)
                            txtbankSortCode.Text = drBankAccount.Item("BankSortcode")
                            txtBankAccountNumber.Text = drBankAccount.Item("AccountNumber")
                            mbBankValided = drBankAccount.Item("IsValidated")
                            mbBankValid = mbBankValided
                            mboolUserRights = False
                            Return False
                        Else
                            mboolUserRights = True
                        End If
                    End If

                    ' Changes are written into the row fetched from ListCustomerBankAccount, so
                    ' GetChanges at save time sends only the modified rows.
                    drBankAccount("CustomerID") = iCustomerID
                    drBankAccount("BankSortCode") = txtbankSortCode.Text.Trim
                    drBankAccount("AccountNumber") = txtBankAccountNumber.Text.Trim
                    drBankAccount("AccountHolder") = txtAccountHolderName.Text.Trim

                    'Description:       Fixing issue with Bank details for non finance deals.
                    ' Date:              13/10/09
                    ' Changes Made:      Bankers account age calculated
                    If txtMonthsBank.Text <> "" Or txtYearsBank.Text <> "" Then
                        iAge = 0
                        ' The age is held in months, with a blank box counting as 0; for example 3
                        ' years and 4 months gives 4 + 3 * 12 = 40. Non-numeric text throws and
                        ' ends in the Catch; if both boxes are blank, the stored AccountAge is
                        ' kept.
                        iAge = Convert.ToInt32(IIf(txtMonthsBank.Text = "", 0, txtMonthsBank.Text)) + Convert.ToInt32(IIf(txtYearsBank.Text = "", 0, txtYearsBank.Text)) * 12
                        drBankAccount("AccountAge") = iAge
                    End If
                    '*****************************************************************************************************************'

                    drBankAccount("BankName") = mstrBankName
                    drBankAccount("BranchName") = mstrBranchName
                    drBankAccount("CreatedEmployeeID") = LogedInEmployeeID
                    drBankAccount("UpdatedEmployeeID") = LogedInEmployeeID
                    ' mbBankValided is True on this path, so the row is saved as validated.
                    drBankAccount("IsValidated") = mbBankValided

                    'Added the following code for new change request for changes in Bank validation 19th March 2008
                    'To save the bank's address into the database

                    drAddress("PostCode") = mstrBankPostCode
                    drAddress("AddressLine1") = mstrBankAddress1
                    drAddress("AddressLine2") = mstrBankAddress2
                    drAddress("AddressLine3") = mstrBankAddress3
                    drAddress("AddressLine4") = mstrBankAddress4
                    drAddress("City") = mstrBankCity
                    drAddress("State") = mstrBankState
                    ' Both type IDs mark this address row as a bank address rather than a customer
                    ' address.
                    drAddress("ObjectTypeID") = enumObjectTypeID.Bank
                    drAddress("AddressTypeID") = enumAddressType.Bank
                    ' Saves the customer BankAccount details in the database
                    mdsBank = oWS.CustomerBankAccountSave(dsCustomer.GetChanges, iCustomerID, DealerCode)  'Saves the customer BankAccount details in the database with getchnages.

                    ' The sale customer row is given the same bank details and bank address that
                    ' were just saved.
                    drSaleCustomer("BankSortCode") = txtbankSortCode.Text.Trim
                    drSaleCustomer("AccountNumber") = txtBankAccountNumber.Text.Trim
                    drSaleCustomer("AccountHolder") = txtAccountHolderName.Text.Trim
                    drSaleCustomer("BankName") = mstrBankName
                    drSaleCustomer("BranchName") = mstrBranchName
                    drSaleCustomer("PhoneNumber") = LogedInEmployeeID
                    ' Copied from the bank row, so it is either the age computed above or the
                    ' previously stored value.
                    drSaleCustomer("AccountAge") = drBankAccount("AccountAge")
                    drSaleCustomer("IsValidated") = mbBankValided

                    drSaleCustomer("Bankpostcode") = mstrBankPostCode
                    drSaleCustomer("BankAddressline1") = mstrBankAddress1
                    drSaleCustomer("BankAddressline2") = mstrBankAddress2
                    drSaleCustomer("BankAddressline3") = mstrBankAddress3
                    drSaleCustomer("BankAddressline4") = mstrBankAddress4
                    drSaleCustomer("BankCity") = mstrBankCity
                    drSaleCustomer("BankState") = mstrBankState
                    '******************************************************************' 
                    Return True

                Else
                    txtbankSortCode.Text = drBankAccount.Item("BankSortcode")
                    txtBankAccountNumber.Text = drBankAccount.Item("AccountNumber")
                    mbBankValided = drBankAccount.Item("IsValidated")
                    mbBankValid = mbBankValided
                    Return False
                End If
                'End Change Request

            End If
        Catch ex As Exception
            ' The error text is shown upper-cased, and the caller gets False.
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The text fields are copied straight across; the stored duration in months is split into
    ''' years and months, and the panel's validation indicator follows the stored flag.
    ''' </summary>
    Public Sub SetCurrentAddress()
        UcAddressPanel1.txtAddressLine1.Text = mCurrentAddressLine1
        UcAddressPanel1.txtHouseName.Text = mCurrentHouseName
        UcAddressPanel1.txtAddressLine2.Text = mCurrentAddressLine2
        UcAddressPanel1.txtAddressLine3.Text = mCurrentAddressLine3
        UcAddressPanel1.txtAddressLine4.Text = mCurrentAddressLine4
        UcAddressPanel1.txtCity.Text = mCurrentCity
        UcAddressPanel1.txtState.Text = mCurrentState
        ' A Nothing post code is shown as empty; otherwise it is upper-cased.
        If mCurrentPostCode Is Nothing Then
            UcAddressPanel1.txtPostCode.Text = ""
        Else
            UcAddressPanel1.txtPostCode.Text = mCurrentPostCode.ToUpper
        End If
        Dim iYear, iMonths As Integer
        ' "/" is floating division, and assigning to Integer rounds. For mCurrentFrom = 40: 40 /
        ' 12 = 3.333, truncated to 3 years; (3.333 - 3) * 12 = 4 months. Rounding absorbs floating
        ' error such as 3.9999.
        iYear = Math.Truncate(mCurrentFrom / 12)
        iMonths = ((mCurrentFrom / 12 - (Math.Truncate(mCurrentFrom / 12))) * 12)
        ' A zero part is shown blank, so 36 months displays as "3" years and an empty months box.
        UcAddressPanel1.txtyearsAddress.Text = IIf(iYear = 0, "", iYear)
        UcAddressPanel1.txtMonthsAddress.Text = IIf(iMonths = 0, "", iMonths)
        UcAddressPanel1.cboCountry.SelectedValue = mCurrentCountryID
        ' The stored validation flag is set before the indicator call, so the panel's state and
        ' its display agree.
        UcAddressPanel1.mbAddressValidated = CurrentAddressValidated
        If UcAddressPanel1.mbAddressValidated = True Then
            UcAddressPanel1.cusAddresValidated()
        Else
            UcAddressPanel1.cusAddressNotValidationIndicate()
        End If

    End Sub
    ''' <summary>
    ''' Mirrors SetCurrentAddress for the previous address fields, using the same month split and
    ''' validation indicator.
    ''' </summary>
    Public Sub SetPreviousAddress()
        ' Called for reloading, CHANGE 2

        UcAddressPanel1.txtAddressLine1.Text = mPreviousAddressLine1
        UcAddressPanel1.txtHouseName.Text = mPreviousHouseName
        UcAddressPanel1.txtAddressLine2.Text = mPreviousAddressLine2
        UcAddressPanel1.txtAddressLine3.Text = mPreviousAddressLine3
        UcAddressPanel1.txtAddressLine4.Text = mPreviousAddressLine4
        UcAddressPanel1.txtCity.Text = mPreviousCity
        UcAddressPanel1.txtState.Text = mPreviousState
        If mPreviousPostCode Is Nothing Then
            UcAddressPanel1.txtPostCode.Text = ""
        Else
            UcAddressPanel1.txtPostCode.Text = mPreviousPostCode.ToUpper
        End If
        Dim iYear, iMonths As Integer
        iYear = Math.Truncate(mPreviousFrom / 12)
        iMonths = ((mPreviousFrom / 12 - Math.Truncate(mPreviousFrom / 12)) * 12)
        UcAddressPanel1.txtyearsAddress.Text = IIf(iYear = 0, "", iYear)
        UcAddressPanel1.txtMonthsAddress.Text = IIf(iMonths = 0, "", iMonths)
        UcAddressPanel1.cboCountry.SelectedValue = mPreviousCountryID
        UcAddressPanel1.mbAddressValidated = PreviousAddressValidated
        If UcAddressPanel1.mbAddressValidated = True Then
            UcAddressPanel1.cusAddresValidated()
        Else
            UcAddressPanel1.cusAddressNotValidationIndicate()
        End If

    End Sub
    ''' <summary>
    ''' Mirrors SetCurrentAddress for the older address fields, the third address in the history.
    ''' </summary>
    Public Sub SetPreviousPreviousAddress()

        UcAddressPanel1.txtAddressLine1.Text = mPreviousPreviousAddressLine1
        UcAddressPanel1.txtHouseName.Text = mPreviousPreviousHouseName
        UcAddressPanel1.txtAddressLine2.Text = mPreviousPreviousAddressLine2
        UcAddressPanel1.txtAddressLine3.Text = mPreviousPreviousAddressLine3
        UcAddressPanel1.txtAddressLine4.Text = mPreviousPreviousAddressLine4
        UcAddressPanel1.txtCity.Text = mPreviousPreviousCity
        UcAddressPanel1.txtState.Text = mPreviousPreviousState
        If mPreviousPreviousPostCode Is Nothing Then
            UcAddressPanel1.txtPostCode.Text = ""
        Else
            UcAddressPanel1.txtPostCode.Text = mPreviousPreviousPostCode.ToUpper
        End If
        Dim iYear, iMonths As Integer
        iYear = Math.Truncate(mPreviousPreviousFrom / 12)
        iMonths = ((mPreviousPreviousFrom / 12 - Math.Truncate(mPreviousPreviousFrom / 12)) * 12)
        UcAddressPanel1.txtyearsAddress.Text = IIf(iYear = 0, "", iYear)
        UcAddressPanel1.txtMonthsAddress.Text = IIf(iMonths = 0, "", iMonths)
        UcAddressPanel1.cboCountry.SelectedValue = mPreviousPreviousCountryID
        UcAddressPanel1.mbAddressValidated = PreviousPreviousAddressValidated
        If UcAddressPanel1.mbAddressValidated = True Then
            UcAddressPanel1.cusAddresValidated()
        Else
            UcAddressPanel1.cusAddressNotValidationIndicate()
        End If
    End Sub
    ''' <summary>
    ''' Makes the current address the selected one: only its flag is True, and its link is greyed
    ''' while the previous and older links stay blue.
    ''' </summary>
    Public Sub SetCustomerDefaultAddressSettings()

        mboolCurrentAddress = True
        mboolPreviousAddress = False
        mboolPreviousPreviousAddress = False
        lnkCurrent.LinkColor = Color.DarkGray
        lnkPreviousAdd.LinkColor = Color.Blue
        lnkOlder.LinkColor = Color.Blue

    End Sub
    ''' <summary>
    ''' A customer ID of 0 passes at once. Otherwise the selection flags are passed to SetValues
    ''' before GetCustomerdetails runs, and the checks below read the address fields and month
    ''' totals afterwards. Failure shows one combined message and switches the wizard tab.
    ''' </summary>
    Public Function ValidatePrePayCustomer() As Boolean
        Dim sAddressInfoMissing As String
        If iCustomerID = 0 Then Return True
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        GetCustomerdetails()

        '*********************************************************************************************
        'Project        : Housing and Employment details for non finance customers
        'Change Request : 
        'Description    : CAP addresses and employment details for Pre Payment customers
        'Date Changed   : 20/08/2008
        'Change Details : CAP addresses 3 years and employment details for 5 years

        'Validate the customers occupancy at the addresses
        If mCurrentFrom < 1 Then
            ' sAddressInfoMissing starts as Nothing. VB treats Nothing as equal to "" and "&="
            ' appends to it, so with no problems found the final test passes and True is returned.
            sAddressInfoMissing = "Duration at current address."
        End If
        'Desc: Validate the customers occupancy at the addresses '
        'Change Date:  2011-06-23 '
        If mintTotalMonthsatCurrentAddress < 36 Then
            ' An overseas previous address skips all further history checks.
            If Not mboolPreviuosAddressOverSeas Then
                ' The previous address is required first. For example, 12 months current plus 18
                ' months previous is 30, under 36, so with a complete previous address the older
                ' address must also be complete unless it is overseas.
                If (mintTotalMonthsatCurrentAddress + mintTotalMonthsatPreviousAddress) < 36 Then
                    If mPreviousPostCode = "" Or mPreviousAddressLine1 = "" Or mPreviousCity = "" Then
                        ' Each problem is appended on a new line so the single message lists them
                        ' all.
                        sAddressInfoMissing &= vbCrLf & "Period of occupancy in the current address is less than " & 36 & " months. Please enter the previous address"
                    ElseIf Not mboolPreviousPreviousAddressOverSeas Then
                        If (mPreviousPreviousPostCode = "" Or mPreviousPreviousAddressLine1 = "" Or mPreviousPreviousCity = "") Then
                            sAddressInfoMissing &= vbCrLf & "Period of occupancy in both current and previous addresses are less than " & 36 & " months. Please enter the Older address"
                        End If
                    End If
                End If
            End If
        End If
        'End changes for Change Request
        If sAddressInfoMissing <> "" Then
            MsgBox("Please enter following details for the customer: " & vbCrLf & sAddressInfoMissing, MsgBoxStyle.Information, sApplicationName)
            ' Switches the wizard to the tab at index 4 before returning False, so the user lands
            ' where the missing details are entered.
            tcConnectionWizard.SelectedIndex = 4
            Return False
        End If

        'End of Change Request....
        '****************************************************************************************
        Return True
    End Function

End Class
