' Lets a sales user pick an existing customer connection, or type a new or migrating phone number,
' and then request pricing or offers for the upgrade. LoadCalritroExistingPhoneNo fetches the
' customer's connections from the customer web service and binds them to
' cmbCalritroExistingPhoneNo. Its SelectedIndexChanged handler then copies each row's NetworkID
' into cmbUpgradeType. ProofList turns the proof rows of a DataSet into CustomerProof objects,
' calling the web service once per proof for its field values. Customer search, new-customer setup
' and service/feature collection share form state such as iCustomerID, dsTariffAndOptions,
' dtService and dtServiceCodeStatus. Option Compare Text makes every string comparison and InStr
' here case-insensitive.
Option Compare Text

Imports Calritro.View.Common.wsCustomer
Imports mCommon = Calritro.View.Common.Common
Imports Calritro.View.Common.wsRetailCommon
Imports Calritro.View.Common.wsNetworkInt
Imports Calritro.View.Common

Imports Calritro.View.UserControls
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.ComponentModel

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Created on first use by cmbCalritroExistingPhoneNo_SelectedIndexChanged and reused
    ''' afterwards, so only one ToolTip exists for the combo.
    ''' </summary>
    Private ttCalritroExistingPhoneNo As ToolTip

#Region "Methods"

    ''' <summary>
    ''' Returns an empty table with the column layout for upgrade credit-check results; no rows are
    ''' added here.
    ''' </summary>
    Private Function TblUpdateUpgradeCreditCheckResultTotblConnection() As DataTable

        Dim dt As New DataTable("dt")
        dt.Columns.Add("NetworkID", Type.GetType("System.Int32"))
        dt.Columns.Add("ConnectionID", Type.GetType("System.Int32"))
        dt.Columns.Add("ResponseID", Type.GetType("System.Int32"))
        dt.Columns.Add("UpgradeEligibleDate", Type.GetType("System.DateTime"))
        Return dt

    End Function
    ''' <summary>
    ''' Builds one CustomerProof per row of tblProof. Nullable text and ID fields become Nothing,
    ''' but ProofID is converted with CInt, so a DBNull ProofID throws.
    ''' </summary>
    Private Function ProofList(ByVal mdsProof As DataSet) As List(Of CustomerProof)
        Dim lstCustomerProof As New List(Of CustomerProof)()
        For Each oProof As DataRow In mdsProof.Tables("tblProof").Rows


            Dim ocProof As New CustomerProof()
            ocProof.ProofType = IIf(IsDBNull(oProof("ProofTypeID")) = True, Nothing, oProof("ProofTypeID"))
            ocProof.ProofCategory = IIf(IsDBNull(oProof("ProofCategoryID")) = True, Nothing, oProof("ProofCategoryID"))
            ocProof.ProofDescription = IIf(IsDBNull(oProof("Description")) = True, Nothing, oProof("Description"))
            ocProof.ProofID = CInt(oProof("ProofID"))

            ' A proof that has never been updated takes its CreatedDate as LastUpdatedDate.
            If IsDBNull(oProof("UpdatedDate")) = True Then
                ocProof.LastUpdatedDate = oProof("CreatedDate")
            Else
                ocProof.LastUpdatedDate = oProof("UpdatedDate")
            End If

            ' Makes one web service call per proof row, so ten proofs cost ten round trips. A
            ' Nothing result or an empty tblProofFieldValue leaves ProofDetails unset.
            Dim mdsResult As DataSet = oWS.ListProofFieldValueForProof(oProof("ProofID"), cSession.DealerCode)
            If Not (mdsResult Is Nothing) Then
                If mdsResult.Tables("tblProofFieldValue").Rows.Count > 0 Then
                    Dim lstCustomerProofDetail As New List(Of CustomerProofDetail)()

                    For Each odr As DataRow In mdsResult.Tables("tblProofFieldValue").Rows
                        Dim oProofDetail As New CustomerProofDetail()
                        ' The service value is the default, and it is overridden below when
                        ' dtProofFieldValueClone has a row with the same ProofID and ProofFieldID.
                        oProofDetail.ProofData = IIf(IsDBNull(odr("ProofFieldValue")) = True, "", odr("ProofFieldValue"))
                        If Not (dtProofFieldValueClone Is Nothing) AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                            Dim dr() As DataRow = dtProofFieldValueClone.Select("ProofID = " & odr("ProofID") & "AND ProofFieldID = " & odr("ProofFieldID"))
                            If dr.Length > 0 Then
                                ' For these field IDs a non-null value goes through CStr; in every
                                ' branch a DBNull value becomes an empty string.
                                If dr(0)("ProofFieldID") = 5 OrElse dr(0)("ProofFieldID") = 34 _
                                OrElse dr(0)("ProofFieldID") = 204 _
                                OrElse dr(0)("ProofFieldID") = 210 _
                                OrElse dr(0)("ProofFieldID") = 216 _
                                OrElse dr(0)("ProofFieldID") = 209 _
                                OrElse dr(0)("ProofFieldID") = 215 Then
                                    If Not (IsDBNull(dr(0)("ProofFieldValue"))) Then
                                        oProofDetail.ProofData = CStr(dr(0)("ProofFieldValue"))
                                    Else
                                        oProofDetail.ProofData = IIf(IsDBNull(dr(0)("ProofFieldValue")) = True, "", dr(0)("ProofFieldValue"))
                                    End If
                                Else
                                    oProofDetail.ProofData = IIf(IsDBNull(dr(0)("ProofFieldValue")) = True, "", dr(0)("ProofFieldValue"))
                                End If
                            End If
                        End If
                        ' Takes the detail type from the service row's ProofFieldID, so it stays
                        ' tied to the service data even when the value came from the clone table.
                        oProofDetail.ProofDetailTypeID = IIf(IsDBNull(odr("ProofFieldID")) = True, "", odr("ProofFieldID"))
                        lstCustomerProofDetail.Add(oProofDetail)
                    Next
                    ocProof.ProofDetails = lstCustomerProofDetail.ToArray
                End If
            End If

            lstCustomerProof.Add(ocProof)
        Next
        Return lstCustomerProof
    End Function

    ''' <summary>
    ''' Fills the existing-phone combo once per customer. In edit mode it instead shows only the
    ''' connection's own number.
    ''' </summary>
    Private Sub LoadCalritroExistingPhoneNo()
        Try

            If Not bIsEditConnection Then


                ' The combo's Tag records which customer's connections are loaded. If Tag already
                ' equals iCustomerID, the service call is skipped, so reopening the step for the
                ' same customer keeps the current list.
                If (cmbCalritroExistingPhoneNo.Tag = Nothing OrElse cmbCalritroExistingPhoneNo.Tag <> Me.iCustomerID) Then

                    cmbCalritroExistingPhoneNo.Tag = Me.iCustomerID

                    Common.SetBusinessServiceURL(1)

                    Dim oWSCustomerAuth As New Calritro.View.Common.wsCustomer.Authentication
                    With oWSCustomerAuth
                        .DealerCode = cSession.DealerCode
                        .UserName = cSession.UserName
                        .Password = cSession.Password
                    End With


                    Dim oCustomerConnectionFiltersList As wsCustomer.BusinessObjectOutOfConnection


                    ' Returns the connections under the given customer ID. A Nothing result leaves
                    ' the combo untouched.
                    oCustomerConnectionFiltersList = oWsCustomer.GetCustomerConnectionList(0, Me.iCustomerID, oWSCustomerAuth)


                    If Not oCustomerConnectionFiltersList Is Nothing Then
                        Dim dtCreditRemoved As DataTable = CreateTableForCalritroExistingPhoneNo()

                        ' Keeps only connections on EE_NETWORK_ID and the two other listed network
                        ' IDs; connections on any other network never reach the combo.
                        For Each ocon As wsCustomer.Connection In oCustomerConnectionFiltersList.BusinessObjectList
                            If ocon.NetworkID = EE_NETWORK_ID Or ocon.NetworkID = 5 Or ocon.NetworkID = 4 Then
                                Dim strUpgradeDueDate As String
                                ' The renewal date is used when no upgrade-eligible date is set.
                                ' The "Upgrade due" text is formatted as dd-MMM-yyyy.
                                If ocon.UpgradeEligibleDate.ToString("dd-MMM-yyyy") = "01-Jan-0001" Then
                                    strUpgradeDueDate = ocon.RenewalDate.ToString("dd-MMM-yyyy")
                                Else
                                    strUpgradeDueDate = ocon.UpgradeEligibleDate.ToString("dd-MMM-yyyy")
                                End If

                                Dim NewRow As DataRow = dtCreditRemoved.NewRow()
                                NewRow("ConnectionID") = ocon.ConnectionID
                                ' The row text shows the phone number, the due date and the
                                ' eligibility label, e.g. "<phone>  |  Upgrade due: <date> |
                                ' Eligible" for code 1.
                                NewRow("DisplayMember") = String.Concat(ocon.PhoneNumber(), "  |  Upgrade due: ", strUpgradeDueDate, " | ", Me.GetEligibilityText(ocon.EligibleForUpgrade))
                                NewRow("PhoneNumber") = ocon.PhoneNumber
                                NewRow("bEligibleForUpgrade") = ocon.EligibleForUpgrade
                                NewRow("CustomerID") = Me.iCustomerID
                                NewRow("NetworkTransactionID") = ocon.VendorTransactionID
                                NewRow("NetworkID") = ocon.NetworkID
                                dtCreditRemoved.Rows.Add(NewRow)
                            End If
                        Next


                        ' Binds after the table is complete. Binding can raise
                        ' SelectedIndexChanged, whose handler reads NetworkID from the bound
                        ' DataRowView.
                        cmbCalritroExistingPhoneNo.DataSource = dtCreditRemoved.DefaultView
                        cmbCalritroExistingPhoneNo.ValueMember = "ConnectionID"
                        cmbCalritroExistingPhoneNo.DisplayMember = "DisplayMember"
                        ' The first connection fills the existing-phone text, ticks the
                        ' existing-customer box and drives cmbUpgradeType. Only for an UPGRADE
                        ' connection is the existing-phone option selected and the combo set to
                        ' that row.
                        If dtCreditRemoved.Rows.Count > 0 Then
                            txtExistingPhonef.Text = dtCreditRemoved.Rows(0)("PhoneNumber")
                            chkExistingCustomerf.Checked = True

                            txtExistingPhonef.Text = dtCreditRemoved.Rows(0)("PhoneNumber")
                            If cmbUpgradeType.DataSource Is Nothing Then

                            End If
                            cmbUpgradeType.SelectedValue = dtCreditRemoved.Rows(0)("NetworkID")
                            If Me.tConnectionType = ConnectionTypes.UPGRADE Then
                                rbtExistingPhone.Checked = True
                                cmbCalritroExistingPhoneNo.SelectedValue = dtCreditRemoved.Rows(0)("ConnectionID")
                            End If
                        End If

                    End If
                End If

            Else
                ' The handler is detached before the items change, so putting a plain string item
                ' into the combo does not run the network/tooltip logic.
                RemoveHandler cmbCalritroExistingPhoneNo.SelectedIndexChanged, AddressOf cmbCalritroExistingPhoneNo_SelectedIndexChanged
                pnlNewPhoneNo.Visible = False
                cmbCalritroExistingPhoneNo.Items.Clear()
                cmbCalritroExistingPhoneNo.Items.Add(txtPhoneNo.Text)
                cmbCalritroExistingPhoneNo.SelectedIndex = 0
                rbtExistingPhone.Checked = True

            End If

        Catch exp As Exception
            ' Any failure, including a service error, is shown to the user and the form stays
            ' open.
            MessageBox.Show(exp.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the row layout that LoadCalritroExistingPhoneNo fills. bEligibleForUpgrade holds the
    ''' integer eligibility code, not a Boolean.
    ''' </summary>
    Private Function CreateTableForCalritroExistingPhoneNo() As DataTable

        Dim dt As New DataTable

        dt.Columns.Add("ConnectionID", Type.GetType("System.Int32"))
        dt.Columns.Add("NetworkID", Type.GetType("System.Int32"))
        dt.Columns.Add("CustomerID", Type.GetType("System.Int32"))
        dt.Columns.Add("DisplayMember", Type.GetType("System.String"))
        dt.Columns.Add("PhoneNumber", Type.GetType("System.String"))
        dt.Columns.Add("bEligibleForUpgrade", Type.GetType("System.Int32"))
        dt.Columns.Add("NetworkTransactionID", Type.GetType("System.String"))

        Return dt
    End Function
    ''' <summary>
    ''' Maps the eligibility code -1, 0 or 1 to its label. Any other code returns Nothing, which
    ''' String.Concat treats as empty, so the display text then ends with the separator.
    ''' </summary>
    Private Function GetEligibilityText(ByVal EligibilityCode As Integer) As String
        Select Case EligibilityCode
            Case -1
                Return "Not Checked"
            Case 0
                Return "Not Eligible"
            Case 1
                Return "Eligible"
        End Select

    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Keeps cmbUpgradeType in step with the network of the chosen connection and shows the full
    ''' row text as a tooltip, since that text can be longer than the combo is wide.
    ''' </summary>
    Private Sub cmbCalritroExistingPhoneNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalritroExistingPhoneNo.SelectedIndexChanged
        ' With a DataSource bound, SelectedItem is a DataRowView from
        ' CreateTableForCalritroExistingPhoneNo, so NetworkID is present.
        If Not (CType(sender, ComboBox).DataSource Is Nothing) AndAlso Not (CType(sender, ComboBox).SelectedItem Is Nothing) Then
            Dim drCalritroNumbers As DataRow = CType(CType(sender, ComboBox).SelectedItem(), DataRowView).Row

            cmbUpgradeType.SelectedValue = drCalritroNumbers("NetworkID")
            If ttCalritroExistingPhoneNo Is Nothing Then ttCalritroExistingPhoneNo = New ToolTip
            Dim Tool As ToolTip = ttCalritroExistingPhoneNo
            ' Zero delays with ShowAlways make the tooltip appear at once and stay up even when
            ' the form is not active.
            Tool.AutoPopDelay = 0
            Tool.InitialDelay = 0
            Tool.ReshowDelay = 0
            Tool.ShowAlways = True
            Tool.SetToolTip(cmbCalritroExistingPhoneNo, cmbCalritroExistingPhoneNo.Text)


        End If
        ' During the auto-loaded EE flow, choosing an existing number clears any typed new number,
        ' so only one of the two is filled.
        If bAutoLoadEEConnectionVizard = True AndAlso cmbCalritroExistingPhoneNo.SelectedIndex > -1 Then
            txtNewPhoneNumber.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads the EE network's UpgradeMethodID to choose a path: 1 runs GetPrice, 2 runs FetchOffer,
    ''' and any other value runs neither. A DBNull method shows a message and exits before the
    ''' tariff controls or CalculateGP are touched.
    ''' </summary>
    Private Sub btnCheckOffers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOffers.Click

        Dim drxMatrix As DataRow() = Nothing

        If Not (dsTariffAndOptions Is Nothing) Then
            If dsTariffAndOptions.Tables.Contains("tblFetchOffer") = True _
            AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 _
            AndAlso bIsEditConnection Then
                drxMatrix = cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = " & EE_NETWORK_ID)
            Else
                drxMatrix = cSession.NetworksList.Tables("tblNetwork").Select("NetworkID =  " & EE_NETWORK_ID)
            End If
        Else
            drxMatrix = cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = " & EE_NETWORK_ID)
        End If
        ' When the network list has no EE row, no pricing call is made, but the tariff controls
        ' and CalculateGP below still run.
        If drxMatrix.Length > 0 Then
            If IsDBNull(drxMatrix(0)("UpgradeMethodID")) Then
                MessageBox.Show("Upgrade method not specified.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf drxMatrix(0)("UpgradeMethodID") = 1 Then
                GetPrice()
            ElseIf drxMatrix(0)("UpgradeMethodID") = 2 Then
                FetchOffer()
            End If

        End If

        ' Checked after the pricing call, so the tariff controls reflect whatever
        ' dsTariffAndOptions holds by then. No data set disables them. A first table with rows
        ' enables them. An empty table disables them only for upgrade method 2.
        If Not (dsTariffAndOptions Is Nothing) Then
            If dsTariffAndOptions.Tables(0).Rows.Count > 0 Then
                cmbTariffSearch.Enabled = True
                btnTariffBrowse.Enabled = True
            Else
                If drxMatrix.Length > 0 AndAlso drxMatrix(0)("UpgradeMethodID") = 2 Then
                    cmbTariffSearch.Enabled = False
                    btnTariffBrowse.Enabled = False
                Else
                    cmbTariffSearch.Enabled = True
                    btnTariffBrowse.Enabled = True
                End If
            End If
        Else
            cmbTariffSearch.Enabled = False
            btnTariffBrowse.Enabled = False
        End If
        CalculateGP()
    End Sub

    ''' <summary>
    ''' Skips validation for a disabled, read-only, hidden or blank box. An invalid number selects
    ''' the credit-check tab and cancels, so focus cannot leave the box; exceptions are swallowed.
    ''' </summary>
    Private Sub txtNewPhoneNumber_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewPhoneNumber.Validating
        Try

            If Not txtNewPhoneNumber.Enabled OrElse txtNewPhoneNumber.ReadOnly OrElse Not txtNewPhoneNumber.Visible Then Exit Sub
            If txtNewPhoneNumber.Text.Trim = "" Then Exit Sub
            If Not mCommon.ValidatePhoneNumber(txtNewPhoneNumber.Text.Trim(), True) Then
                tcConectionWizard.TabPages("tpgCreditCheck").Select()
                e.Cancel = True
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters typing in the new phone number box: only digits, '+' and backspace are accepted, and
    ''' InStr returns 0 for any other character, which is then blanked.
    ''' </summary>
    Private Sub txtNewPhoneNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewPhoneNumber.KeyPress
        Try
            Dim strPhoneNumber As String

            If (InStr("1234567890+" + vbBack, e.KeyChar) <= 0) Then
                e.KeyChar = ""
            Else

                ' Backspace validates the current trimmed text, not the text after deletion. Other
                ' keys validate the text with the key appended: typing "1" after "0770" checks
                ' "07701".
                If (e.KeyChar = vbBack) Then
                    strPhoneNumber = txtNewPhoneNumber.Text.Trim
                Else
                    strPhoneNumber = txtNewPhoneNumber.Text.Trim + e.KeyChar
                End If
                If strPhoneNumber <> "" Then
                    If Not (mCommon.ValidatePhoneNumber(strPhoneNumber, False)) Then
                        e.KeyChar = ""
                    End If
                End If
            End If


        Catch exp As Exception

        End Try

    End Sub

    Private Sub btnTariffHandsetMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTariffHandsetMatrix.Click
    End Sub
#End Region

    ''' <summary>
    ''' When SearchCustomerFirst is set, at least one of mobile, postcode or surname is required.
    ''' Otherwise Search runs and the Add button is disabled once iCustomerID is non-zero.
    ''' </summary>
    Private Sub UcCustomerSearch1_CustomerSearch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcCustomerSearch1.CustomerSearch
        If cSession.SearchCustomerFirst And UcCustomerSearch1.PostCode = "" And UcCustomerSearch1.Surname = "" And UcCustomerSearch1.MobileNo = "" Then
            mCommon.MsgBox("Please enter mobile no,postcode or surname.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        Else
            Me.Search()
            ' Search blocks on modal dialogs, so this reads iCustomerID as it stands after they
            ' close.
            If Not Me.iCustomerID = 0 Then
                UcCustomerSearch1.btnAdd.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Searches customers by surname, postcode and mobile for the session's dealer and employee.
    ''' </summary>
    Private Sub Search()
        Dim dsSearchResult As DataSet
        Dim dt As DataTable
        Try
            Dim oWSAuth As New Calritro.View.Common.ws.cCalritroAuthentication
            oWSAuth.UserName = cSession.UserName
            oWSAuth.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = oWSAuth

            dsSearchResult = oWS.CustomerSearchForDisplay("", UcCustomerSearch1.Surname, "", "", "", New Date(1800, 1, 1), "", True, UcCustomerSearch1.PostCode, "", "", 0, UcCustomerSearch1.MobileNo, "", 0, cSession.LogedInEmployeeID, cSession.DealerCode, "", False, 0, 0, False)
            ' A Nothing result makes this line throw, and the catch below reports it.
            dt = dsSearchResult.Tables(0)

            ' No match opens the add-customer form prefilled with surname and postcode. Matches
            ' open the simple search form with the results and all three search terms. Each dialog
            ' is disposed once it closes.
            If dt.Rows.Count = 0 Then
                Dim frm As New frmCustomerAdd
                With frm
                    .LastName = UcCustomerSearch1.Surname
                    .PostCode = UcCustomerSearch1.PostCode
                    .SalesPersonID = 0
                    .EnableAddPersonalAndB2BCustomers = False
                    .CheckCreditTerms = False
                End With
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()
            Else
                Dim f As New frmCustomerSearchSimple(True, 0)
                f.CalritroOwner = Me
                f.SalesPersonID = 0
                f.EnableAddPersonalAndB2BCustomers = False
                f.CheckCreditTerms = False
                f.StartPosition = FormStartPosition.CenterScreen
                f.SearchResult = dsSearchResult
                f.Postcode = UcCustomerSearch1.PostCode
                f.LastName = UcCustomerSearch1.Surname
                f.MobileNo = UcCustomerSearch1.MobileNo
                f.ShowDialog()
                f.Dispose()
            End If

        Catch exp As Exception
            mCommon.MsgBox(Err.Description, vbOKOnly, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Switches the form to new-customer entry: the edit panel is shown, the view panel is hidden
    ''' and the mandatory EE fields are set.
    ''' </summary>
    Private Sub UcCustomerSearch1_NewCustomer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcCustomerSearch1.NewCustomer
        Try

            OnNewCustomer_Click()
            UcCustomerPanel2.Visible = True
            Me.pnlCustomerView.Visible = False

            Me.pnlCustomerSearch.Visible = False
            Me.pnlEditSearch.Visible = True

            Me.btnEditCustomer.Enabled = False

            Me.btnSearchCustomer.Enabled = True
            Me.btnViewCustomer.Enabled = True
            UcCustomerSearch1.btnAdd.Enabled = False
            ' Defaults the birth date to 1 January eighteen years before the current year (Y−18
            ' for year Y). The box is then left unchecked, so this default is not treated as an
            ' entered value.
            UcCustomerPanel2.DOB = New DateTime(Integer.Parse(Date.Now.Year.ToString) - 18, 1, 1)


            UcCustomerPanel2.dtpBirthDate.Checked = False
            UcCustomerPanel2.SetCustomerMandatoryFieldsEE()
            ' Flags that later steps read to treat the customer as new and the credit check as
            ' loaded.
            Me.bNewCustomer = True
            CustomersCreditCheckLoaded = True


        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Records optional services and features whose selection differs from their default state,
    ''' appending each one to dtServiceCodeStatus as Code, Selected, "1" and Type.
    ''' </summary>
    Private Sub SetServicesFeatures()
        Dim drxService() As DataRow = Nothing
        Dim drxFeature() As DataRow = Nothing

        If Not (dtService Is Nothing) Then
            ' A service qualifies when it is enabled by default but unselected with a deposit
            ' above zero, or not enabled by default but selected. A feature qualifies only when it
            ' is enabled by default but unselected.
            drxService = dtService.Select("(Type='S' AND IsOptional = True AND IsToBeEnabled = True and Selected = False and DepositAmount>0) Or (Type='S' AND IsOptional = True AND IsToBeEnabled = False and Selected = True)")
            drxFeature = dtService.Select("(Type='F' AND IsOptional = True AND IsToBeEnabled = True and Selected = False)")
        End If


        ' dtServiceCodeStatus is not cleared here, so each call adds its rows after any already
        ' present. When dtService is Nothing, nothing is added.
        If Not (drxService Is Nothing) Then
            For Each drow As DataRow In drxService
                dtServiceCodeStatus.Rows.Add(drow("Code"), drow("Selected"), "1", drow("Type"))
            Next
        End If
        If Not (drxFeature Is Nothing) Then
            For Each drow As DataRow In drxFeature
                dtServiceCodeStatus.Rows.Add(drow("Code"), drow("Selected"), "1", drow("Type"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the same key filter and prospective-text validation as txtNewPhoneNumber_KeyPress,
    ''' to the migration number box.
    ''' </summary>
    Private Sub txtMigratePhoneNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMigratePhoneNumber.KeyPress
        Try
            Dim strPhoneNumber As String

            If (InStr("1234567890+" + vbBack, e.KeyChar) <= 0) Then
                e.KeyChar = ""
            Else

                If (e.KeyChar = vbBack) Then
                    strPhoneNumber = txtMigratePhoneNumber.Text.Trim
                Else
                    strPhoneNumber = txtMigratePhoneNumber.Text.Trim + e.KeyChar
                End If
                If strPhoneNumber <> "" Then
                    If Not (mCommon.ValidatePhoneNumber(strPhoneNumber, False)) Then
                        e.KeyChar = ""
                    End If
                End If
            End If


        Catch exp As Exception

        End Try
    End Sub
End Class
