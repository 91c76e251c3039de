' Fills a customer panel from web-service and session data, then builds the grids that show the
' customer's proof documents. SetCustomer is the main entry point: it stores the customer row,
' rebuilds the lookup combos, loads the customer and bank details, and finishes with the bank
' fields. LoadLookup fills the shared mdsLookup, which BindAdditionalLookup then reads. The
' dtProofConnection table that SetCustomer receives is later read by PopulateProofView and
' ClearConnectionProofData. Most public methods show errors in a message box, while the two lookup
' functions rethrow so that BindLookups reports them.
Imports Calritro.View.Common

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Uses the cached mdsBank when it already holds at least one tblCustomerBankAccount row, and
    ''' otherwise fetches it again for iCustomerID. Only the first row is shown. An AccountAge held
    ''' in months is split into years and months, and the row's sort code and account number are
    ''' kept for later comparison.
    ''' </summary>
    Public Sub SetCustomerBankdetails()
        Dim drBank As DataRow
        Dim lnMonths As Integer
        Dim lnYears As Integer
        Try

            ' Each branch refetches: no dataset, a dataset with no tables, a dataset without the
            ' named table (Tables(name) yields Nothing), or a table with no rows. A populated
            ' cache is reused without another service call.
            If mdsBank Is Nothing Then
                mdsBank = Common.oWS.ListCustomerBankAccount(iCustomerID, cSession.DealerCode)
            ElseIf mdsBank.Tables.Count = 0 Then
                mdsBank = Common.oWS.ListCustomerBankAccount(iCustomerID, cSession.DealerCode)
            ElseIf mdsBank.Tables("tblCustomerBankAccount") Is Nothing Then
                mdsBank = Common.oWS.ListCustomerBankAccount(iCustomerID, cSession.DealerCode)
            ElseIf mdsBank.Tables("tblCustomerBankAccount").Rows.Count = 0 Then
                mdsBank = Common.oWS.ListCustomerBankAccount(iCustomerID, cSession.DealerCode)
            End If

            ' The refetch may itself return Nothing or an empty table, so each level is checked
            ' again before the first row is read.
            If Not mdsBank Is Nothing Then
                If mdsBank.Tables("tblCustomerBankAccount") IsNot Nothing Then
                    If mdsBank.Tables("tblCustomerBankAccount").Rows.Count > 0 Then
                        drBank = mdsBank.Tables("tblCustomerBankAccount").Rows(0)
                        ' Concatenating with "" turns a DBNull field into an empty string instead
                        ' of throwing.
                        txtbankSortCode.Text = drBank("BankSortCode") & ""
                        txtBankAccountNumber.Text = drBank("AccountNumber") & ""
                        txtAccountHolderName.Text = drBank("AccountHolder") & ""
                        ' A null age is written back into the cached row as 0, so later reads of
                        ' this row see 0 rather than DBNull.
                        If IsDBNull(drBank("AccountAge")) Then drBank("AccountAge") = 0
                        If Integer.TryParse(CStr(drBank("AccountAge")), lnMonths) Then
                            lnYears = 0
                            ' Repeated subtraction converts months to years; for example, 27 gives
                            ' 2 years and 3 months. A negative value skips the loop and is shown
                            ' as 0 years with the negative months.
                            Do While lnMonths >= 12
                                lnYears += 1
                                lnMonths -= 12
                            Loop

                            ' The same split is copied into both the bank tab fields and the EE
                            ' bank fields.
                            txtYearsBank.Text = lnYears.ToString
                            txtMonthsBank.Text = lnMonths.ToString
                            txtEEYearBank.Text = lnYears.ToString
                            txtEEMonthsBank.Text = lnMonths.ToString
                        End If
                        ' CBool on a DBNull IsValidated throws, and the handler reports it, so the
                        ' fields below would then keep their earlier values.
                        mbBankValided = CBool(drBank("IsValidated"))
                        mbBankValid = mbBankValided
                        ' These initial values record what was loaded, so later code can compare
                        ' them with what the user types.
                        mstrInitialSortcode = drBank("BankSortCode") & ""
                        mstrInitialAccountNumber = drBank("AccountNumber") & ""
                        ' The account counts as new only when both the sort code and the account
                        ' number are empty. If either one is present, the account is treated as
                        ' existing.
                        If mstrInitialAccountNumber = "" And mstrInitialSortcode = "" Then
                            mboolIsNotNewAccount = False
                        Else
                            mboolIsNotNewAccount = True
                        End If
                        txtBankName.Text = drBank("BankName") & ""
                        txtBranchName.Text = drBank("BranchName") & ""
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: LoadLookup must rebuild mdsLookup before BindAdditionalLookup inserts its
    ''' placeholder rows into those tables. Any exception from the two rethrowing functions ends the
    ''' sequence here, so later binds are skipped.
    ''' </summary>
    Public Sub BindLookups()
        Try
            LoadLookup()
            BindSex()
            BindTitle()
            BindAdditionalLookup()
            BindCountry()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    Public Sub BindTitle()
        Dim drTitle As DataRow
        Dim dsTitle As DataSet
        Try
            ' The title list is bound as returned, and the first row becomes the initial
            ' selection.
            dsTitle = Common.oWS.TitleList(0, cSession.DealerCode)
            drTitle = dsTitle.Tables(0).NewRow()
            With cboTitle
                .DisplayMember = "TitleName"
                .ValueMember = "TitleID"
                .DataSource = dsTitle.Tables(0)
                .SelectedIndex = 0
            End With
            dsTitle = Nothing
            drTitle = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    Public Sub BindCountry()
        Dim dr As DataRow
        Dim drCountry As DataRow
        Dim dsCountry As DataSet
        Try
            ' A copy of the session country list is bound, so the combo works on its own table,
            ' which is also kept in mdtCountry.
            dsCountry = cSession.CountryList.Copy()
            mdtCountry = dsCountry.Tables(0)
            With UcAddressPanel1.cboCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = dsCountry.Tables(0)
                ' Country ID 1 is selected first as a default. It is replaced only if the
                ' session's country is found below.
                .SelectedValue = 1
            End With
            ' Rows.Find searches the copied table's primary key for the session country. When
            ' there is no match, the earlier default stays selected.
            drCountry = dsCountry.Tables(0).Rows.Find(cSession.CountryID)
            If Not IsNothing(drCountry) Then UcAddressPanel1.cboCountry.SelectedValue = cSession.CountryID
            dsCountry = Nothing
            dr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-row table in memory with Female first, so index 0 and a cleared screen both
    ''' select Female. The text serves as both the display value and the bound value.
    ''' </summary>
    Public Sub BindSex()
        Dim drSex As DataRow
        Dim dsSex As DataSet
        Try
            dsSex = New DataSet
            dsSex.Tables.Add()
            dsSex.Tables(0).Columns.Add("Name")
            drSex = dsSex.Tables(0).NewRow()
            drSex("Name") = "Female"
            dsSex.Tables(0).Rows.Add(drSex)
            drSex = Nothing
            drSex = dsSex.Tables(0).NewRow()
            drSex("Name") = "Male"
            dsSex.Tables(0).Rows.Add(drSex)
            With cboSex
                .DisplayMember = "Name"
                .ValueMember = "Name"
                .DataSource = dsSex.Tables(0)
                .SelectedIndex = 0
            End With
            dsSex = Nothing
            drSex = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Puts a "&lt;&lt;Not Set&gt;&gt;" row with ID 0 at the top of each lookup table and selects
    ''' it, so a cleared combo means "no value". The tables belong to mdsLookup and are changed in
    ''' place, so each call expects LoadLookup to have rebuilt them first. Otherwise another
    ''' placeholder row is added.
    ''' </summary>
    Public Function BindAdditionalLookup() As Object
        Dim drLookup As DataRow
        Dim dtLookup As DataTable
        Dim dtMarketing As DataTable
        Try
            ' The new DataTable is replaced at once by the shared lookup table. The insert below
            ' therefore affects mdsLookup itself.
            dtLookup = New DataTable
            dtLookup = mdsLookup.Tables("tblMaritalStatus")
            drLookup = dtLookup.NewRow()
            drLookup("MaritalStatusID") = 0
            drLookup("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dtLookup.Rows.InsertAt(drLookup, 0)
            With cmbMaritalStatus
                .DisplayMember = "Name"
                .ValueMember = "MaritalStatusID"
                .DataSource = dtLookup
                .SelectedIndex = 0
            End With

            dtLookup = New DataTable
            ' The table name is spelled exactly as LoadLookup merges it, and both spellings must
            ' match.
            dtLookup = mdsLookup.Tables("tblEmplomentStatus")
            drLookup = dtLookup.NewRow()
            drLookup("EmploymentStatusID") = 0
            drLookup("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dtLookup.Rows.InsertAt(drLookup, 0)
            With cmbEmploymentStatus
                .DisplayMember = "Name"
                .ValueMember = "EmploymentStatusID"
                .DataSource = dtLookup
                .SelectedIndex = 0
            End With

            dtLookup = New DataTable
            dtLookup = mdsLookup.Tables("tblResidentialStatus")
            drLookup = dtLookup.NewRow()
            drLookup("ResidentialStatusID") = 0
            drLookup("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dtLookup.Rows.InsertAt(drLookup, 0)
            With cmbResidentialStatus
                .DisplayMember = "Name"
                .ValueMember = "ResidentialStatusID"
                .DataSource = dtLookup
                .SelectedIndex = 0
            End With

            dtLookup = New DataTable
            dtLookup = mdsLookup.Tables("tblEmploymentType")
            drLookup = dtLookup.NewRow()
            drLookup("EmploymentTypeID") = 0
            drLookup("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dtLookup.Rows.InsertAt(drLookup, 0)
            With cmbEmploymentType
                .DisplayMember = "Name"
                .ValueMember = "EmploymentTypeID"
                .DataSource = dtLookup
                .SelectedIndex = 0
            End With

            dtLookup = New DataTable
            dtLookup = mdsLookup.Tables("tblCustomerSource")
            drLookup = dtLookup.NewRow()
            drLookup("SourceID") = 0
            drLookup("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dtLookup.Rows.InsertAt(drLookup, 0)
            With cboSource
                .DisplayMember = "Name"
                .ValueMember = "SourceID"
                .DataSource = dtLookup
                .SelectedIndex = 0
            End With

            ' The marketing choice has no service table. It is a fixed three-row list where 0
            ' means not set, 1 means Yes and 2 means No.
            dtMarketing = New DataTable
            dtMarketing.Columns.Add("Value", GetType(Integer))
            dtMarketing.Columns.Add("DisplayValue")
            dtMarketing.Rows.Add(0, mCommon.TranslateText("<<Not Set>>", ""))
            dtMarketing.Rows.Add(1, "Yes")
            dtMarketing.Rows.Add(2, "No")
            With cmbMarketing
                .DisplayMember = "DisplayValue"
                .ValueMember = "Value"
                .DataSource = dtMarketing
                .SelectedValue = 0
            End With
        Catch ex As Exception
            ' The exception is rethrown rather than shown, so BindLookups reports it once.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Takes one compressed byte block from the service and decompresses it into a DataSet. Five
    ''' named tables are copied into a fresh mdsLookup. The source list for the customer's type is
    ''' then merged in as a separate service call.
    ''' </summary>
    Public Function LoadLookup() As Object
        Dim bytLookup() As Byte
        Dim dsLookup As DataSet
        Dim intSize As Integer
        Try
            ' mdsLookup is recreated on every call, which discards any placeholder rows that
            ' BindAdditionalLookup inserted earlier.
            mdsLookup = New DataSet
            bytLookup = Common.oWS.RetailSaleConnectionWizardLookupByteList(cSession.DealerCode)
            dsLookup = mCommon.DecompressDataSet(bytLookup, intSize)
            ' Each table is copied before merging, so mdsLookup does not share table objects with
            ' the decompressed set.
            mdsLookup.Merge(dsLookup.Tables("tblMaritalStatus").Copy())
            mdsLookup.Merge(dsLookup.Tables("tblEmplomentStatus").Copy())
            mdsLookup.Merge(dsLookup.Tables("tblEmploymentType").Copy())
            mdsLookup.Merge(dsLookup.Tables("tblResidentialStatus").Copy())
            mdsLookup.Merge(dsLookup.Tables("tblTradingType").Copy())
            ' A DBNull CustomerTypeID counts as 0. When there is no customer row, or the type is 0
            ' or null, the source list for type 1 is used. For example, a type of 4 loads type 4's
            ' sources, and a null type loads type 1's.
            If drSaleCustomer IsNot Nothing AndAlso IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID")) > 0 Then
                mdsLookup.Merge(Common.oWS.SourceList(0, CInt(drSaleCustomer("CustomerTypeID")), cSession.DealerCode))
            Else
                mdsLookup.Merge(Common.oWS.SourceList(0, 1, cSession.DealerCode))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' A row passed in replaces the stored drSaleCustomer. With no argument, the stored row is
    ''' reloaded. If neither exists, nothing happens.
    ''' </summary>
    Public Sub SetCustomer(Optional ByVal drSleCustomer As DataRow = Nothing, Optional ByVal dtProofConnectionTable As DataTable = Nothing)
        If drSaleCustomer Is Nothing And drSleCustomer Is Nothing Then
            Exit Sub
        End If
        If Not drSleCustomer Is Nothing Then drSaleCustomer = drSleCustomer
        Try
            ' The proof-connection table is always replaced, even with Nothing, and
            ' PopulateProofView later reads it without a null check.
            dtProofConnection = dtProofConnectionTable
            iCustomerID = CInt(drSaleCustomer("CustomerID"))
            ' The address validation prompt flag is reset only when the customer changes, so the
            ' prompt is not repeated for the same customer.
            If Not iAddressValidationMessagePrompetedCustomerID = iCustomerID Then bAddressValidationMessagePrompeted = False
            SetCustomerScreen(True)
            ' Lookups are bound after drSaleCustomer is set, because LoadLookup reads its
            ' CustomerTypeID to choose the source list.
            BindLookups()
            LoadCustomerDataOnce()
            BindCustomerDetails()
            BindCustomerLookupsDetails()
            GetCompanyInfo()
            ' Bank details come last. If they were refetched earlier, they would still be reused
            ' from mdsBank when it holds rows.
            SetCustomerBankdetails()
            If btnCustomerEdit IsNot Nothing Then btnCustomerEdit.Enabled = False
            mboolNewCustomer = False
            If lnkMore IsNot Nothing Then lnkMore.Visible = True
            bClickedMoreInfo = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every input to empty or to index 0, which is the "&lt;&lt;Not Set&gt;&gt;" row in the
    ''' combos that BindAdditionalLookup fills. There is no handler here, so this must run after the
    ''' combos are bound. Setting index 0 on an empty combo throws to the caller.
    ''' </summary>
    Public Sub ClearCustomerScreen()
        cboTitle.SelectedIndex = 0
        txtFirstName.Text = ""
        txtLastName.Text = ""
        cboSex.SelectedIndex = 0
        dtpBirthDate.Value = DateTime.Now
        ' Unchecking the date picker marks the birth date as not given. The Now value only fills
        ' the control.
        dtpBirthDate.Checked = False
        cmbMaritalStatus.SelectedIndex = 0
        cmbResidentialStatus.SelectedIndex = 0
        cmbEmploymentType.SelectedIndex = 0
        cmbEmploymentStatus.SelectedIndex = 0
        UcAddressPanel1.txtyearsAddress.Text = ""
        UcAddressPanel1.txtMonthsAddress.Text = ""
        txtPhone.Text = ""
        UcAddressPanel1.txtPostCode.Text = ""
        UcAddressPanel1.txtAddressLine1.Text = ""
        UcAddressPanel1.txtHouseName.Text = ""
        UcAddressPanel1.txtAddressLine2.Text = ""
        UcAddressPanel1.txtAddressLine3.Text = ""
        UcAddressPanel1.txtAddressLine4.Text = ""
        UcAddressPanel1.txtCity.Text = ""
        UcAddressPanel1.txtState.Text = ""
        UcAddressPanel1.cboCountry.SelectedIndex = 0
        txtYearsEmp.Text = ""
        txtMonthsEmp.Text = ""
        cboSource.SelectedIndex = 0
        txtExistingPhone.Text = ""
        chkEEviaEmail.Checked = False
        chkEEViaText.Checked = False
        chkViaUsageInfo.Checked = False
        ' The stored permission flags are cleared together with their checkboxes, so the two stay
        ' in step.
        mboolAllowEEtoCommunicateViaEmail = False
        mboolAllowEEtoCommunicateViaText = False
        mboolbAllowEEtoCommunicateViaUsageInformation = False
    End Sub

    ''' <summary>
    ''' Each control is checked for Nothing before it is reset. Clearing iProofID and imgProof means
    ''' no proof is being edited.
    ''' </summary>
    Public Sub ClearProofEditArea()
        Try
            If btnProofViewFullSize IsNot Nothing Then btnProofViewFullSize.Enabled = False
            iProofID = 0
            imgProof = Nothing
            If picProofPreview IsNot Nothing Then picProofPreview.Image = Nothing
            If txtProofName IsNot Nothing Then txtProofName.Text = ""
            If txtProofDescription IsNot Nothing Then txtProofDescription.Text = ""
            If cmbProofType IsNot Nothing Then
                ' Index 0 is set only when the proof type list has items, because setting it on an
                ' empty list would throw.
                If cmbProofType.Items.Count > 0 Then cmbProofType.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

#Region "Customer Proof View"

    ''' <summary>
    ''' Loads all proofs for the customer and adds an in-memory Select column. It ticks the proofs
    ''' linked to the current connection, or to no connection at all. Unless "show previous" is
    ''' checked, only ticked proofs are shown. Proof IDs listed in strTMobileProofID are also
    ''' ticked.
    ''' </summary>
    Public Sub PopulateProofView()
        Try

            ' Without a customer or the show-previous checkbox there is nothing to filter by, so
            ' the grid is left as it was.
            If iCustomerID = 0 Then
                Exit Sub
            End If
            If chkProofShowPrevious Is Nothing Then
                Exit Sub
            End If

            dsProofHolder = Common.oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)
            ' Select is a client-side column with a default of unticked. The ticks below exist
            ' only in dsProofHolder and are not sent back to the service.
            Dim dc As New DataColumn
            dc.Caption = ""
            dc.ColumnName = "Select"
            dc.DataType = System.Type.GetType("System.Boolean")
            dc.DefaultValue = 0
            dsProofHolder.Tables(0).Columns.Add(dc)

            Dim drConnectionFiltered As DataRow()
            ' When editing a connection, proofs linked to that iConnectionID count as selected.
            ' Otherwise only links marked -1 count, which are treated as belonging to the
            ' connection being created. Rows with a null ConnectionID count in both cases.
            If bIsEditConnection Then
                drConnectionFiltered = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                drConnectionFiltered = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If
            For Each drConnection As DataRow In drConnectionFiltered
                ' Every proof row that matches a link is ticked. A link whose proof is not in the
                ' customer's list ticks nothing.
                Dim dr As DataRow() = dsProofHolder.Tables(0).Select("ProofID = " & drConnection("ProofID"))
                For Each drres As DataRow In dr
                    drres("Select") = 1
                Next
            Next

            ' The filter is cleared first, so a filter left from an earlier call never carries
            ' over when "show previous" is checked.
            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            If Not chkProofShowPrevious.Checked Then
                dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = 1"
            End If

            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False
            dgvProof.AllowUserToOrderColumns = False
            dgvProof.AllowUserToResizeColumns = False
            dgvProof.AllowUserToResizeRows = False
            dgvProof.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvProof.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvProof.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvProof.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvProof.MultiSelect = False
            dgvProof.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProof.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProof.RowHeadersVisible = False
            dgvProof.RowTemplate.Height = 50
            ' Columns are defined by hand below, so only those six appear even if the proof table
            ' has more fields.
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False
            dgvProof.RowHeadersVisible = False
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False

            ucCommonMethod.GridStyling(dgvProof)
            With dgvProof.Columns
                .Clear()
                ' ProofID is bound at width 0 so each grid row still carries its key. In the
                ' column calls, the fifth argument is True for every column except Select.
                .Add(ucCommonMethod.AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, ucCommonMethod.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Picture", "ProofDocumentThumb", 60, DataGridViewContentAlignment.NotSet, True, ucCommonMethod.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Name", "Name", 120, DataGridViewContentAlignment.NotSet, True, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, ucCommonMethod.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            ' The grid is bound to the filtered DefaultView, so unticked rows disappear while
            ' "show previous" is unchecked.
            dgvProof.DataSource = dsProofHolder.Tables(0).DefaultView

            If strTMobileProofID <> "" Then
                Dim dr As DataRow()
                Dim ProofID() As String
                ' The IDs are comma separated, and empty entries are skipped. For example,
                ' "12,,15" ticks proofs 12 and 15. Only the first row that matches each ID is set.
                ProofID = strTMobileProofID.Split(","c)
                If ProofID.Length > 0 Then
                    For Each str As String In ProofID
                        If str = "" Then Continue For
                        dr = dsProofHolder.Tables(0).Select("ProofID =" & str)
                        If dr.Length > 0 Then
                            ' These rows are ticked after binding and in the same way as the
                            ' linked rows. The view applies its filter to them just as it does to
                            ' the others.
                            dr(0)("Select") = True
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the field grid exists. It rebuilds the proof-field grid's columns, with Value
    ''' as the one visible column passed False.
    ''' </summary>
    Public Sub CreateGridColumnStyle()
        Try
            If dgvProofField Is Nothing Then
                Exit Sub
            End If
            ucCommonMethod.GridStyling(dgvProofField)
            dgvProofField.AllowUserToAddRows = False
            dgvProofField.AllowUserToDeleteRows = False
            dgvProofField.AllowUserToOrderColumns = False
            dgvProofField.AutoGenerateColumns = False
            dgvProofField.AllowUserToResizeRows = False
            dgvProofField.AllowUserToResizeColumns = True
            dgvProofField.MultiSelect = False
            dgvProofField.RowHeadersVisible = False
            dgvProofField.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProofField.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProofField.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            With dgvProofField.Columns
                .Clear()
                .Add(ucCommonMethod.AddDataGridViewColumn("Field Name", "ProofFieldName", 140, DataGridViewContentAlignment.MiddleLeft, True, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Value", "ProofFieldValue", 100, DataGridViewContentAlignment.MiddleLeft, False, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Data Type ID", "DataTypeID", 50, DataGridViewContentAlignment.MiddleLeft, False, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(ucCommonMethod.AddDataGridViewColumn("Proof Field ID", "ProofFieldID", 50, DataGridViewContentAlignment.MiddleLeft, False, ucCommonMethod.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            ' DataTypeID and ProofFieldID stay bound but hidden, so each row keeps its type and
            ' field key without showing them.
            dgvProofField.Columns("DataTypeID").Visible = False
            dgvProofField.Columns("ProofFieldID").Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the first linked proof against the whole proof table behind the grid, not the
    ''' filtered view. If that proof does not belong to this customer's list, all links are dropped.
    ''' </summary>
    Public Sub ClearConnectionProofData()
        Try
            If dtProofConnection.Rows.Count > 0 Then
                Dim ProofID As Object = CInt(dtProofConnection.Rows(0)("ProofID"))
                ' This DirectCast requires dgvProof to be bound to a DataView, as
                ' PopulateProofView does. Otherwise it throws, and the handler reports the error.
                Dim dr As DataRow() = DirectCast(dgvProof.DataSource, DataView).Table.[Select]("ProofID = " + ProofID.ToString())
                If dr.Length = 0 Then
                    dtProofConnection.Clear()
                    ' AcceptChanges after Clear leaves the table empty, with no rows pending as
                    ' changes.
                    dtProofConnection.AcceptChanges()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

#End Region

End Class
