' Loads and saves one employee's record, role permissions and monthly targets through the
' Common.oWS web service, binding the returned DataSets to this form's grids and combo boxes. Form
' fields carry the shared state: mEmpId names the employee, mdsEmp holds the employee and address
' tables, and mdsEmpRole holds the role table that dgvRoles edits. InputValid checks the inputs
' and writes any new password into mdsEmp; SaveEmployee then copies the controls into the same
' row, sends it, and calls SaveEmployeePermission once the employee has an ID. The target grid's
' columns, built by CreateGridColumnStyleUserTarget, read the "Desc" field that LoadDataUserTarget
' adds to each row. Option Compare Text makes string comparisons here, such as the username check,
' ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports calritro.cardtransaction
Imports System.Data
Imports Calritro.View.Common
Imports BelraTix
Imports System.Management
Imports Microsoft.Win32
Imports System.Runtime.InteropServices


Partial Public Class frmUserDetails

    Inherits frmBase


#Region "Methods  Information"
    ''' <summary>
    ''' Load The Role Permission For the User
    ''' </summary>
    ''' <remarks></remarks>

    Private Function LoadEmployeePermission() As Boolean

        ' Returns False on a SOAP error or any other failure, and True once the role data has come
        ' back from the service.
        Try
            Dim bindingSourceGmRole As New BindingSource
            Dim DsEmpRole As DataSet
            Dim lngEmployeeId As Integer = mEmpId
            ' The service object reads credentials from its shared authentication header, so they
            ' are set from the session before each call.
            Dim CCalritroAuthentication As New Calritro.View.Common.ws.cCalritroAuthentication

            'Check Auth
            Try : CCalritroAuthentication.UserName = cSession.UserName : CCalritroAuthentication.Password = cSession.Password : Common.oWS.cCalritroAuthenticationValue = CCalritroAuthentication

                ' Only SOAP faults whose message has one of the two known phrases get a specific
                ' message box, but every SOAP fault returns False.
                DsEmpRole = Common.oWS.EmployeeRole(lngEmployeeId, cSession.DealerCode)
                LoadEmployeePermission = True
            Catch e As Web.Services.Protocols.SoapException
                If e.Message.Contains("Authentication failed") Then
                    MessageBox.Show(("Authentication failed"), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf e.Message.Contains("Please supply credentials") Then
                    MessageBox.Show(("Please supply credentials"), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                ' Other exceptions are rethrown to the outer handler, which shows the message; the
                ' function then returns its default, False.
                Throw ex
            End Try
            ' Kept in mdsEmpRole so SaveEmployeePermission can later send only the rows the user
            ' changed.
            mdsEmpRole = DsEmpRole
            ' DefaultView is a single view per table, so this filter and the sort below also apply
            ' to the view bound to the grid further down.
            dvSearchDataPer = DsEmpRole.Tables(tblEmpPermissin).DefaultView

            'Earlier this method was filter by UserGroup reference.
            'Now replace by UserGroupTypeID
            dvSearchDataPer.RowFilter = "UserGroupTypeID=1"

            DsEmpRole.Tables(tblEmpPermissin).DefaultView.Sort = "Name"
            ' Grid settings allow only one full row to be selected at a time, and the user cannot
            ' add, delete or resize.
            GridStyling(dgvRoles)
            dgvRoles.AllowUserToAddRows = False
            dgvRoles.AllowUserToDeleteRows = False
            dgvRoles.AutoGenerateColumns = False
            dgvRoles.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvRoles.MultiSelect = False
            dgvRoles.AllowUserToResizeColumns = False
            dgvRoles.RowHeadersWidth = 22

            ' AutoGenerateColumns is off, so only these two columns show: a check box bound to
            ' "Allowed" and a read-only "Name" column headed Role.
            With dgvRoles.Columns : .Clear()
                .Add(AddDataGridViewColumn("", "Allowed", 18, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Role", "Name", 320, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            dvSearchDataPer = mdsEmpRole.Tables(tblEmpPermissin).DefaultView
            ' Edit stays allowed so ticking "Allowed" changes the DataRow, which GetChanges in
            ' SaveEmployeePermission then picks up.
            With dvSearchDataPer : .AllowDelete = False : .AllowEdit = True : .AllowNew = False : End With
            dgvRoles.DataSource = dvSearchDataPer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Load the target data
    ''' </summary>
    ''' <param name="Year">Year</param>
    ''' <remarks></remarks>
    Private Sub LoadDataUserTarget(ByVal Year As Integer)
        ' Two separate DataSets come back from the service for the same employee, year and dealer.
        Dim DsEmpTarget As DataSet
        Dim LocalEmpTarget As DataSet
        ' mdsEmpTarget keeps the copy without the extra "Desc" column; only the displayed copy is
        ' changed below.
        LocalEmpTarget = Common.oWS.EmployeeTargetList(mEmpId, Year, cSession.DealerCode)
        DsEmpTarget = Common.oWS.EmployeeTargetList(mEmpId, Year, cSession.DealerCode)
        mdsEmpTarget = LocalEmpTarget
        DsEmpTarget.Tables(tblEmpUserTarget).Columns.Add("Desc")
        For intCnt As Integer = 0 To DsEmpTarget.Tables(tblEmpUserTarget).Rows.Count - 1

            ' Desc joins the full month name and the year; a row with Month 3 shows "March/"
            ' followed by its Year value.
            DsEmpTarget.Tables(tblEmpUserTarget).Rows(intCnt)("Desc") = MonthName(DsEmpTarget.Tables(tblEmpUserTarget).Rows(intCnt)("Month"), False) & "/" & DsEmpTarget.Tables(tblEmpUserTarget).Rows(intCnt)("Year")
        Next
        dvSearchData = DsEmpTarget.Tables(tblEmpUserTarget).DefaultView

        ' The target grid is read-only: no edits, inserts or deletes through the view.
        With dvSearchData : .AllowDelete = False : .AllowEdit = False : .AllowNew = False : End With
        dgUsertarget.DataSource = dvSearchData

    End Sub

    ''' <summary>
    ''' Create user target table style
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateGridColumnStyleUserTarget()
        ' Builds the three fixed columns of the target grid; any error is shown in a message box
        ' and the grid is left as far as it got.
        Try

            GridStyling(dgUsertarget)
            dgUsertarget.AllowUserToAddRows = False
            dgUsertarget.AllowUserToDeleteRows = False
            dgUsertarget.AutoGenerateColumns = False
            dgUsertarget.MultiSelect = False
            dgUsertarget.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgUsertarget.AllowUserToResizeColumns = False
            dgUsertarget.AllowUserToOrderColumns = False
            dgUsertarget.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgUsertarget.Columns : .Clear()
                ' "Desc" only exists once LoadDataUserTarget has added it, so this column stays
                ' empty for data loaded any other way.
                .Add(AddDataGridViewColumn("Month Effective", "Desc", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format puts the session currency symbol before "#.00", so with "$" an amount
                ' of 1234.5 shows as $1234.50 and 0 shows as $.00.
                .Add(AddDataGridViewColumn("Amount", "Amount", 200, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Working Days", "NoOfDays", 200, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Load Years and Months into the Month and Year drop down combo box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadTargetData()
        ' Fills the year and month pickers and preselects the current year and month.
        Try
            Dim monthArray As Object()
            ' Adds the years 2005 to the current year.
            For index As Integer = 5 To Year(Now) - 2000
                cmbYear.Items.Add(2000 + index)
            Next
            ' Index 0 is set first, then Text moves the selection to the current year, which the
            ' loop always adds.
            cmbYear.SelectedIndex = 0
            cmbYear.Text = Year(Now)
            monthArray = New Object() {"January", "February", "March", "April", "May", "June", _
                    "July", "August", "September", "October", "November", "December"}

            ' Only the month list is cleared, so calling this twice would add the years a second
            ' time.
            cmbMonth.Items.Clear()
            For CountMonths As Integer = 0 To 11
                cmbMonth.Items.Add(monthArray(CountMonths))
            Next
            cmbMonth.SelectedIndex = 0
            ' MonthName with False gives the full name, which matches the items added above, so
            ' the current month is selected.
            cmbMonth.Text = MonthName(Month(Now), False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Save Employee
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function SaveEmployee() As Boolean

        ' Copies the controls into row 0 of tblEmployee and tblAddress in mdsEmp, sends the set to
        ' the service, then saves roles; returns True only on a clean save.
        Try
            Dim DsAllEmp As DataSet = mdsEmp
            ' A new employee has no row yet; adding one leaves its RowState as Added, which
            ' selects the inserted-by branch below.
            If DsAllEmp.Tables("tblEmployee").Rows.Count = 0 Then
                Dim newRow As DataRow = DsAllEmp.Tables("tblEmployee").NewRow
                DsAllEmp.Tables("tblEmployee").Rows.Add(newRow)
            End If

            DsAllEmp.Tables("tblEmployee").Rows(0)("UserName") = Trim(txtUserName.Text)
            DsAllEmp.Tables("tblEmployee").Rows(0)("TitleID") = cmbTitle.SelectedValue
            DsAllEmp.Tables("tblEmployee").Rows(0)("DefaultSiteID") = cmbdefSite.SelectedValue
            DsAllEmp.Tables("tblEmployee").Rows(0)("EmployeeCategoryID") = cmbEmpCat.SelectedValue
            DsAllEmp.Tables("tblEmployee").Rows(0)("DefaultWorkstationID") = cmbWorkstation.SelectedValue

            DsAllEmp.Tables("tblEmployee").Rows(0)("FirstName") = Trim(txtfristName.Text)
            DsAllEmp.Tables("tblEmployee").Rows(0)("MiddleName") = Trim(txtMiddleName.Text)
            DsAllEmp.Tables("tblEmployee").Rows(0)("LastName") = Trim(txtLastName.Text)
            If dtpDateJoin.Checked Then
                ' An unchecked date picker stores DBNull rather than the picker's date.
                DsAllEmp.Tables("tblEmployee").Rows(0)("DateJoined") = Format(dtpDateJoin.Value, "dd/MMM/yyyy")
            Else
                DsAllEmp.Tables("tblEmployee").Rows(0)("DateJoined") = DBNull.Value
            End If
            DsAllEmp.Tables("tblEmployee").Rows(0)("IsActive") = optActive.Checked

            ' A selected value of 0 means nothing chosen, so the column is stored as DBNull
            ' instead of 0; the same rule holds for the stock location and the two category
            ' pickers below.
            If cmbDefSalesChannel.SelectedValue = 0 Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("DefaultChannelID") = DBNull.Value
            Else
                DsAllEmp.Tables("tblEmployee").Rows(0)("DefaultChannelID") = cmbDefSalesChannel.SelectedValue
            End If
            If cmbStockLocation.SelectedValue = 0 Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("StockLocationID") = DBNull.Value
            Else
                DsAllEmp.Tables("tblEmployee").Rows(0)("StockLocationID") = cmbStockLocation.SelectedValue
            End If
            DsAllEmp.Tables("tblEmployee").Rows(0)("Description") = txtDesc.Text.Trim()
            DsAllEmp.Tables("tblEmployee").Rows(0)("JobTitle") = txtjobTitle.Text.Trim()
            DsAllEmp.Tables("tblEmployee").Rows(0)("Barcode") = txtBarcode.Text.Trim()

            ' An empty picture box stores DBNull; otherwise the image goes through
            ' BelraTix.Images.ConvertImage before it is stored.
            DsAllEmp.Tables("tblEmployee").Rows(0)("Picture") = If(IsNothing(pbLogo.Image) = True, DBNull.Value, CObj(BelraTix.Images.ConvertImage(pbLogo.Image)))
            DsAllEmp.Tables("tblEmployee").Rows(0)("Signature") = If(IsNothing(pbSignature.Image) = True, DBNull.Value, CObj(BelraTix.Images.ConvertImage(pbSignature.Image)))

            ' The audit columns depend on the row state: Added fills the inserted user and time,
            ' Modified fills the updated user, and an unchanged row gets neither.
            If DsAllEmp.Tables("tblEmployee").Rows(0).RowState = DataRowState.Added Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("InsertedUserID") = cSession.LogedInEmployeeID
                DsAllEmp.Tables("tblEmployee").Rows(0)("InsertedTime") = Format(Date.Now(), "dd/MMM/yyyy")
            ElseIf DsAllEmp.Tables("tblEmployee").Rows(0).RowState = DataRowState.Modified Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("UpdatedUserID") = cSession.LogedInEmployeeID
            End If
            ' Row 0 of tblAddress is filled the same way, added first if missing; both type IDs
            ' are fixed at 1.
            If DsAllEmp.Tables("tblAddress").Rows.Count = 0 Then
                Dim newRow As DataRow = DsAllEmp.Tables("tblAddress").NewRow
                DsAllEmp.Tables("tblAddress").Rows.Add(newRow)
            End If

            DsAllEmp.Tables("tblAddress").Rows(0)("postCode") = txtPostCode.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressLine1") = txtAddress1.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressLine2") = txtAddress2.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressLine3") = txtAddress3.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressLine4") = txtAddress4.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressLine5") = txtAddress5.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("City") = txtCity.Text
            DsAllEmp.Tables("tblAddress").Rows(0)("CountryID") = cmbCountry.SelectedValue

            DsAllEmp.Tables("tblAddress").Rows(0)("ObjectTypeID") = 1
            DsAllEmp.Tables("tblAddress").Rows(0)("AddressTypeID") = 1
            DsAllEmp.Tables("tblEmployee").Rows(0)("WorkPhone") = txtWorkPhone.Text
            DsAllEmp.Tables("tblEmployee").Rows(0)("HomePhone") = txtHomePhone.Text
            DsAllEmp.Tables("tblEmployee").Rows(0)("Mobile") = txtMobile.Text
            DsAllEmp.Tables("tblEmployee").Rows(0)("Email") = txtEmail.Text

            DsAllEmp.Tables("tblEmployee").Rows(0)("bSaleStaff") = chkSalesStaff.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bAccountManagement") = chkAccountManagement.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bSiteManagement") = chkSiteManegment.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bCompanyManagement") = chkCompanyManegement.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bPendingCallsNotification") = chkPendingCalls.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bUnallocatedRenewalsNotification") = chkUnAllocated.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bStockTakeNotification") = chkStockTake.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bSupplierReturnsNotification") = chkPendingSupRet.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bPendingSupplierCreditNotes") = chkPendingSupplierCredit.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bNoProofNotification") = chkInadequateConn.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bStockAgeNortification") = chkAgedStock.Checked
            DsAllEmp.Tables("tblEmployee").Rows(0)("bAccountLocked") = isLockedUser
            'bRoaming
            DsAllEmp.Tables("tblEmployee").Rows(0)("bRoaming") = optRoming.Checked
            ' Radio buttons map to access method IDs: all customers is 1, specified category is 2,
            ' own customers is 3; if none is checked the column keeps its old value.
            If rbAllCustomers.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerDataAccessMethodID") = 1
            ElseIf rbOnlyCustomersOwnBy.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerDataAccessMethodID") = 3
            ElseIf rbSpecifiedCustomerCategory.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerDataAccessMethodID") = 2

            End If

            ' Category IDs are kept only for the specified-category option; every other option
            ' clears both to DBNull.
            If rbSpecifiedCustomerCategory.Checked Then
                If cmbSpecifiedCustomerCategory.SelectedValue = 0 Then
                    DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerCategoryID") = DBNull.Value

                Else
                    DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerCategoryID") = cmbSpecifiedCustomerCategory.SelectedValue
                End If
                If cmbSpecifiedDealerCategory.SelectedValue = 0 Then
                    DsAllEmp.Tables("tblEmployee").Rows(0)("DealerCategoryID") = DBNull.Value

                Else
                    DsAllEmp.Tables("tblEmployee").Rows(0)("DealerCategoryID") = cmbSpecifiedDealerCategory.SelectedValue
                End If
            Else
                DsAllEmp.Tables("tblEmployee").Rows(0)("CustomerCategoryID") = DBNull.Value
                DsAllEmp.Tables("tblEmployee").Rows(0)("DealerCategoryID") = DBNull.Value
            End If
            ' Never expires stores 0 days with the flag 0; expire within days stores the typed
            ' days with the flag 1; if neither is checked both columns keep their old values.
            If rdoPasswordNeverExpires.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("bPasswordSettoExpire") = 0
                DsAllEmp.Tables("tblEmployee").Rows(0)("PasswordExpiringDays") = 0
            ElseIf rdopasswordexpirewithinDays.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("PasswordExpiringDays") = txtpSdays.Text
                DsAllEmp.Tables("tblEmployee").Rows(0)("bPasswordSettoExpire") = 1
            End If
            If rdoChangePasswordNextLogon.Checked Then
                DsAllEmp.Tables("tblEmployee").Rows(0)("bChangePasswordNextLogin") = 1
            Else
                DsAllEmp.Tables("tblEmployee").Rows(0)("bChangePasswordNextLogin") = 0
            End If

            'Profile
            DsAllEmp.Tables("tblEmployee").Rows(0)("ProfileID") = IIf(cmbProfile.SelectedValue Is Nothing, DBNull.Value, cmbProfile.SelectedValue)
            ' The service returns a DataSet that replaces the local one; all checks below read the
            ' returned set.
            DsAllEmp = Common.oWS.EmployeeSave(DsAllEmp, cSession.DealerCode)

            'Code to used for password not allow to save multiple times. 
            Dim intErrorCode As Integer = 0
            ' ErrorCode is read from row 0 of the first returned table when that column exists; a
            ' missing or unparsable value leaves the code at 0.
            If ((DsAllEmp IsNot Nothing) AndAlso (DsAllEmp.Tables.Count > 0) AndAlso (DsAllEmp.Tables(0).Rows.Count > 0) AndAlso (DsAllEmp.Tables(0).Columns.Contains("ErrorCode"))) Then
                Integer.TryParse(DsAllEmp.Tables(0).Rows(0)("ErrorCode").ToString(), intErrorCode)
            End If

            ' Code 101 shows the reused-password message, leaves mdsEmp unchanged and falls
            ' through to return False.
            If (intErrorCode = "101") Then
                MessageBox.Show(("New password was used recently. Please choose a different password."), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' The returned set becomes the form's current data, so a later save starts from
                ' the server's rows.
                mdsEmp = DsAllEmp

                ' A new employee's roles are saved under the ID the server gave it.
                If mEmpId <= 0 Then mEmpId = CInt(mdsEmp.Tables("tblEmployee").Rows(0)("EmployeeID"))
                ' Roles are sent only once the employee has a positive ID, which a new employee
                ' gets from the returned row just above.
                If mEmpId > 0 Then SaveEmployeePermission() 'Method to Save Role permisson. 
                ' When users edit their own record, the session password takes the returned row's
                ' Password value so the next service call can log in again.
                If mEmpId = cSession.LogedInEmployeeID Then
                    'Set the new password value to the local session password to be properly used in re-login.
                    cSession.Password = mdsEmp.Tables("tblEmployee").Rows(0)("Password")
                End If

                Return True
            End If
        Catch ex As Exception
            ' A concurrency failure is recognised only by this exact text inside the exception
            ' message, for example when the update changed 0 of 1 rows; all other errors show
            ' their raw message.
            If ex.Message.Contains("System.Data.DBConcurrencyException: Concurrency violation: the UpdateCommand affected 0 of the expected 1 records.") Then
                mCommon.MsgBox("Your changes cannot be saved.Another user is attempting to change this record.", MsgBoxStyle.Information, "calritro connect")
                Return False
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Validate data input
    ''' </summary>
    ''' <param name="ErrorText">Error Text</param>
    ''' <returns>Return true if no error</returns>
    ''' <remarks></remarks>
    Private Function InputValid(ByRef ErrorText As String) As Boolean

        ' Runs every check rather than stopping at the first, joining the messages with line
        ' breaks into ErrorText; returns False if any check fails.
        Dim strMessage As String = ""
        Dim strPassword As String = ""
        Dim DsAllEmp As DataSet
        InputValid = True

        If Trim(txtUserName.Text) = "" Then
            strMessage = "Username cannot be blank."
            InputValid = False
        End If

        DsAllEmp = mdsEmp
        ' A new employee is checked against all usernames by passing ID 0; an existing one is
        ' checked only when the name changed, passing its own ID.
        If DsAllEmp.Tables("tblEmployee").Rows.Count = 0 Then
            If Common.oWS.IsUserNameExist(0, Trim(txtUserName.Text), cSession.DealerCode) Then
                If strMessage = "" Then
                    strMessage = "Username already exist."
                Else : strMessage = strMessage & vbCrLf & "Username already exist."
                End If : InputValid = False
            End If
        ElseIf DsAllEmp.Tables("tblEmployee").Rows(0).Item("UserName") <> Trim(txtUserName.Text) Then
            If Common.oWS.IsUserNameExist(DsAllEmp.Tables("tblEmployee").Rows(0).Item("EmployeeID"), Trim(txtUserName.Text), cSession.DealerCode) Then
                If strMessage = "" Then
                    strMessage = "Username already exist."
                Else : strMessage = strMessage & vbCrLf & "Username already exist."
                End If : InputValid = False
            End If
        End If

        If Trim(txtfristName.Text) = "" Then
            If strMessage = "" Then
                strMessage = "First name cannot be blank."
            Else : strMessage = strMessage & vbCrLf & "First name cannot be blank."
            End If
            InputValid = False
        End If

        If Trim(txtLastName.Text) = "" Then
            If strMessage = "" Then
                strMessage = "Last name cannot be blank."
            Else : strMessage = strMessage & vbCrLf & "Last name cannot be blank."
            End If
            InputValid = False
        End If

        ' The password check runs only if any of the three password boxes has text and the
        ' employee row already exists.
        If txtOldPassword.Text <> "" Or txtNewPassWord.Text <> "" Or txtComfirmPassword.Text <> "" Then
            If mdsEmp.Tables("tblEmployee").Rows.Count <> 0 Then
                ' ValidatePassWord returns its failure text through strPassword, which is added to
                ' the message list.
                If Not ValidatePassWord(strPassword) Then
                    If strMessage = "" Then
                        strMessage = strPassword
                    Else : strMessage = strMessage & vbCrLf & strPassword
                    End If
                    InputValid = False
                Else : mdsEmp.Tables("tblEmployee").Rows(0).Item("Password") = Common.EncodePassword(Trim(txtNewPassWord.Text))
                    txtOldPassword.Text = ""
                    txtNewPassWord.Text = ""
                    txtComfirmPassword.Text = ""
                    txtOldPassword.Enabled = True
                End If
            End If
        End If

        ' Val reads only the leading number, so blank or non-numeric text gives 0 and "5x" gives
        ' 5; any value of 0 or less fails when expiry by days is chosen.
        If rdopasswordexpirewithinDays.Checked And Val(txtpSdays.Text & "") <= 0 Then
            If strMessage = "" Then
                strMessage = "Please enter password expires days."
            Else : strMessage = strMessage & vbCrLf & "Please enter password expires days."
            End If
            InputValid = False
        End If

        If rbSpecifiedCustomerCategory.Checked Then
            ' The specified-category option needs at least one of the two pickers to have a
            ' nonzero value.
            If cmbSpecifiedCustomerCategory.SelectedValue = 0 AndAlso cmbSpecifiedDealerCategory.SelectedValue = 0 Then
                If strMessage = "" Then
                    strMessage = "Select a customer or a dealer category."
                Else : strMessage = strMessage & vbCrLf & "Select a customer or a dealer category."
                End If
                InputValid = False
            End If
        End If
        ErrorText = strMessage
    End Function

    ''' <summary>
    ''' Save Employee Permission
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub SaveEmployeePermission()

        ' Sends only the role rows the user changed, for the ID in mEmpId.
        Dim lngEmployeeId As Integer = mEmpId
        Dim DsEmpRole As DataSet = mdsEmpRole
        ' Ends the grid edit and the binding edit first, so a check box ticked but not yet
        ' committed reaches its DataRow before GetChanges runs.
        dgvRoles.EndEdit()
        If dgvRoles.DataSource IsNot Nothing Then Me.BindingContext(dgvRoles.DataSource).EndCurrentEdit()
        Dim dstChanges As DataSet = DsEmpRole.GetChanges
        ' GetChanges gives Nothing when no row changed, in which case the service is not called.
        If Not (dstChanges Is Nothing) Then
            DsEmpRole = Common.oWS.EmployeeRoleSave(lngEmployeeId, dstChanges, cSession.DealerCode)

        End If
    End Sub

#End Region

End Class
