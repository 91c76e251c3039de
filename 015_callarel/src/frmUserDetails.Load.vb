' Loads one employee into the user details form, and then either saves the edits or drops them. On
' load it joins the handlers and fills the lookup combos from the web service. It then copies
' employee mEmpId's row and first address into the controls and hands off to the permission,
' target-grid and target-data loaders, in that order. Save runs InputValid, then SaveEmployee, and
' closes only on success. It sets bColeseOnsave so that the closing handler keeps the DataSet's
' changes. Any other close rejects them.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' frmUserDetails' members that its other pieces call and that no piece held: the load of the
''' employee and the lists, the joins of the pieces' handlers, save and close.
''' </summary>
Partial Public Class frmUserDetails
    Inherits frmBase

    Private Sub frmUserDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' GetEmployee later reads mEmpId, so the id is copied from EmployeeID before
            ' LoadDefualt runs.
            mEmpId = EmployeeID
            sizeLogoViewMaxSize = pbLogo.Size
            ' These handlers are joined before LoadDefualt, so any value that LoadDefualt or its
            ' callees set on these controls already fires them.
            AddHandler chkShowKeyIndicators.CheckedChanged, AddressOf chkShowKeyIndicators_CheckedChanged
            AddHandler btnUnlock.Click, AddressOf btnUnlock_Click
            AddHandler rbSpecifiedCustomerCategory.CheckedChanged, AddressOf rbSpecifiedCustomerCategory_CheckedChanged
            AddHandler rdopasswordexpirewithinDays.CheckedChanged, AddressOf rdopasswordexpirewithinDays_CheckedChanged
            AddHandler txtpSdays.KeyPress, AddressOf txtpSdays_KeyPress
            AddHandler btnSignature.Click, AddressOf btnSignature_Click
            AddHandler dgUsertarget.MouseUp, AddressOf dgUsertarget_MouseUp
            LoadDefualt()
        Catch ex As Exception
            ' Any failure while loading, such as a missing tblEmployee table, is only shown, and
            ' the form stays open as far as it got; Finally restores the cursor either way.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Binds a list to a combo; a list the server did not send leaves the combo empty.
    ''' </summary>
    Private Sub BindList(ByVal cmb As ComboBox, ByVal ds As DataSet, ByVal sDisplay As String, ByVal sValue As String)
        ' With no DataSet or no table, the combo keeps whatever it was bound to before, which is
        ' nothing on a fresh form.
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
        ' The members are set before DataSource so that the binding uses them at once.
        cmb.DisplayMember = sDisplay
        cmb.ValueMember = sValue
        cmb.DataSource = ds.Tables(0)
    End Sub

    ''' <summary>
    ''' Loads the lists, the employee mEmpId (none for a new one), the password rules, the roles
    ''' and the targets, and shows them.
    ''' </summary>
    Private Sub LoadDefualt()
        ' Every list is bound before the employee is read, because the SelectedValue assignments
        ' below can only match an item of a bound list.
        BindList(cmbTitle, Common.oWS.TitleList(0, cSession.DealerCode), "TitleName", "TitleID")
        BindList(cmbdefSite, cSession.SiteList, "Name", "SiteID")
        BindList(cmbEmpCat, Common.oWS.EmployeeCategoryList(cSession.DealerCode), "Name", "EmployeeCategoryID")
        BindList(cmbDefSalesChannel, Common.oWS.ChannelList(cSession.DealerCode), "Name", "ChannelID")
        BindList(cmbCountry, Common.oWS.CountryList(cSession.DealerCode), "Name", "CountryID")
        BindList(cmbWorkstation, Common.oWS.WorkstationList("", cSession.DealerCode), "Name", "WorkstationID")
        cmbProfile.DisplayMember = "Name"
        cmbProfile.ValueMember = "ProfileID"
        cmbProfile.DataSource = New Calritro.View.Model.Utility.UserProfileModel().ProfileList()

        ' The result must hold a tblEmployee table even when no employee matches; with no row, the
        ' controls stay blank and only the loaders after the If run.
        mdsEmp = Common.oWS.GetEmployee(mEmpId, cSession.DealerCode)
        dsPasswordRefData = Common.oWS.PasswordRefDataSelect(245, cSession.DealerCode)
        If mdsEmp.Tables("tblEmployee").Rows.Count > 0 Then
            Dim drEmp As DataRow = mdsEmp.Tables("tblEmployee").Rows(0)
            ' Appending "" turns a DBNull column into an empty string, so a NULL MiddleName shows
            ' as "".
            txtUserName.Text = drEmp("UserName") & ""
            txtfristName.Text = drEmp("FirstName") & ""
            txtMiddleName.Text = drEmp("MiddleName") & ""
            txtLastName.Text = drEmp("LastName") & ""
            txtjobTitle.Text = drEmp("JobTitle") & ""
            txtDesc.Text = drEmp("Description") & ""
            txtBarcode.Text = drEmp("Barcode") & ""
            txtWorkPhone.Text = drEmp("WorkPhone") & ""
            txtHomePhone.Text = drEmp("HomePhone") & ""
            txtMobile.Text = drEmp("Mobile") & ""
            txtEmail.Text = drEmp("Email") & ""
            ' A NULL IsActive leaves the employee unchecked as inactive.
            optActive.Checked = Not IsDBNull(drEmp("IsActive")) AndAlso CBool(drEmp("IsActive"))
            If Not IsDBNull(drEmp("TitleID")) Then cmbTitle.SelectedValue = drEmp("TitleID")
            If Not IsDBNull(drEmp("DefaultSiteID")) Then cmbdefSite.SelectedValue = drEmp("DefaultSiteID")
            If Not IsDBNull(drEmp("EmployeeCategoryID")) Then cmbEmpCat.SelectedValue = drEmp("EmployeeCategoryID")
            If Not IsDBNull(drEmp("DefaultChannelID")) Then cmbDefSalesChannel.SelectedValue = drEmp("DefaultChannelID")
            If Not IsDBNull(drEmp("DefaultWorkstationID")) Then cmbWorkstation.SelectedValue = drEmp("DefaultWorkstationID")
            If Not IsDBNull(drEmp("ProfileID")) Then cmbProfile.SelectedValue = drEmp("ProfileID")
            ' A DataSet without the bAccountLocked column, or with NULL there, counts as unlocked,
            ' and btnUnlock is then disabled.
            isLockedUser = mdsEmp.Tables("tblEmployee").Columns.Contains("bAccountLocked") AndAlso Not IsDBNull(drEmp("bAccountLocked")) AndAlso CBool(drEmp("bAccountLocked"))
            btnUnlock.Enabled = isLockedUser
            ' The address table is optional, and only its first row is shown.
            If mdsEmp.Tables.Contains("tblAddress") AndAlso mdsEmp.Tables("tblAddress").Rows.Count > 0 Then
                Dim drAddress As DataRow = mdsEmp.Tables("tblAddress").Rows(0)
                txtPostCode.Text = drAddress("postCode") & ""
                txtAddress1.Text = drAddress("AddressLine1") & ""
                txtAddress2.Text = drAddress("AddressLine2") & ""
                txtAddress3.Text = drAddress("AddressLine3") & ""
                txtAddress4.Text = drAddress("AddressLine4") & ""
                txtAddress5.Text = drAddress("AddressLine5") & ""
                txtCity.Text = drAddress("City") & ""
                If Not IsDBNull(drAddress("CountryID")) Then cmbCountry.SelectedValue = drAddress("CountryID")
            End If
        End If

        ' The target grid gets its column styles before the targets are loaded and shown;
        ' cmbYear.Text must be a number by then, or CInt throws into the Load handler's message.
        LoadEmployeePermission()
        CreateGridColumnStyleUserTarget()
        LoadTargetData()
        LoadDataUserTarget(CInt(cmbYear.Text))
    End Sub

    ''' <summary>
    ''' Lists the stock locations of the site for the default stock location.
    ''' </summary>
    Private Sub LoadStockLocation(ByVal iSiteID As Integer)
        ' When the server sends no table, the combo keeps the previous site's locations.
        BindList(cmbStockLocation, Common.oWS.SiteLocationList(iSiteID, cSession.DealerCode), "Name", "LocationID")
        ' The employee's stock location is reselected only once an employee row has been loaded
        ' and holds a non-NULL StockLocationID.
        If mdsEmp IsNot Nothing AndAlso mdsEmp.Tables("tblEmployee").Rows.Count > 0 AndAlso Not IsDBNull(mdsEmp.Tables("tblEmployee").Rows(0)("StockLocationID")) Then
            cmbStockLocation.SelectedValue = mdsEmp.Tables("tblEmployee").Rows(0)("StockLocationID")
        End If
    End Sub

    ''' <summary>
    ''' Shows the clicked target in the target boxes for editing.
    ''' </summary>
    Private Sub dgUsertargetClick()
        If dgUsertarget.CurrentRow Is Nothing Then Exit Sub
        Dim drTarget As DataRowView = CType(dgUsertarget.CurrentRow.DataBoundItem, DataRowView)
        txtAmount.Text = drTarget("Amount") & ""
        txtWoringDays.Text = drTarget("NoOfDays") & ""
        ' The stored month is 1-based and the combo index is 0-based, so Month 3 selects index 2.
        cmbMonth.SelectedIndex = CInt(drTarget("Month")) - 1
        cmbYear.Text = drTarget("Year") & ""
        ' mtargetEdit marks that the target boxes now hold an existing target rather than a new
        ' one.
        mtargetEdit = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sError As String = ""
        If Not InputValid(sError) Then
            MessageBox.Show(sError, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' bColeseOnsave is set before Close, so the closing handler sees a saved form and keeps
        ' the changes.
        If SaveEmployee() Then
            bColeseOnsave = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closed without a save, the edits made to the loaded employee are dropped.
    ''' </summary>
    Private Sub frmUserDetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' RejectChanges returns every row of mdsEmp to its last accepted values, which undoes
        ' edits that any piece of the form made to the DataSet.
        If Not bColeseOnsave AndAlso mdsEmp IsNot Nothing Then mdsEmp.RejectChanges()
    End Sub
End Class
