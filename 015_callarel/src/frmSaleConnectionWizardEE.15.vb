' Option Compare Text makes every "=" and Select Case string test in this part of the form
' case-insensitive, so "current" matches "Current" and "pay as you go" matches "Pay as you go".
' The form part cancels a network sale through the integration web service and resets the
' credit-check and registration state, and it splits address parts into per-address line fields.
' It also sets which sale controls are enabled from the selected connection definition and tariff
' process, reads the PIN for the chosen phone, and checks and shows proof documents. These
' routines share the form's module-level fields and controls rather than passing state to each
' other.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.View
Partial Public Class frmSaleConnectionWizardEE : Inherits frmBase

#Region "Variable to save data for inline edit"

#End Region

#Region "Define Mode of Operation: Manual or Auto with Credit Checking"

    'Network Sale ID is the ID return while submiting a connection to the 

#End Region

#Region "Address Buffers"

#End Region
#Region "Rollback EBuisness Transaction"

#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Cancels the sale held in mstrNetworkSaleID and returns True only when the service sends back
    ''' an empty string. On success it deletes this connection's credit-check row and clears the
    ''' credit, registration, handset, tariff and e-business state, so a fresh credit check can
    ''' start. Any other reply returns False and changes nothing.
    ''' </summary>
    Private Function Cancle3Sale(ByVal intNetworkID As Integer, ByVal reason As String) As Boolean
        Try
            Dim objWS As New wsi.wsIntegration()
            ' String.Replace is case-sensitive, so the path is upper-cased first to make "WSMAIN"
            ' match in any casing; a segment wsMain.asmx becomes wsIntegration.ASMX.
            objWS.Url = cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            Dim row As DataRow
            Dim rows() As DataRow

            ' The credit-check row is looked up before the service call so it can be removed
            ' straight after a successful cancel.
            rows = dtCreditCheck.Select("ConnectionID=" & iConnectionID)

            ' The stored e-business credentials and sale ID are read here, so the clearing below
            ' must stay after this call.
            Dim strResp As String = objWS.CancelSale(intNetworkID, mstrNetworkSaleID, reason, "", mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            If strResp = "" Then
                If rows.Length > 0 Then
                    row = rows(0)
                    row.Delete()
                End If
                ' Logged before mstrNetworkSaleID is cleared so the entry still carries the
                ' cancelled sale ID.
                WriteToLog("## Cancel Sale Sucsess ##,SaleID" & mstrNetworkSaleID)
                mstrNetworkSaleID = ""
                lblDeposit.Text = ""
                cmbCreditStatus.SelectedValue = 0
                mboolCreditCheckSucsess = False
                mboolPrePayRegisterSucess = False
                mboolWaitResponse = False
                btnCreditCheck.Enabled = True
                chkRegisterConAuto.Enabled = True
                mintRegisterdHandsetID = 0
                mintRegisterdTariffID = 0
                mintRegisteredaddtionsCount = 0
                mintCreditStatusID = 0
                mstrEbuisnessPass = ""
                mstrEbuisnessUID = ""
                mintEbuisnessProcessID = 0
                txtCreditReference.Text = ""
                txtAgreementReferenceNo.Text = ""
                txtAgreementReferenceNo.ReadOnly = False
                txtMigratePhoneNumber.Text = ""
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any exception also raises the shared gbAbortPregressThread flag, besides logging and
            ' returning False.
            gbAbortPregressThread = True
            WriteToLog("Cancel Sale Fails,SaleID" & mstrNetworkSaleID & " " & ex.Message.ToString)
            Return False
        End Try
    End Function

#Region "Helper WS Addtions"
    ''' <summary>
    ''' Collect the addtions into a string array
    ''' </summary>
    Private Function ThreeAddtions(ByVal dt As DataTable) As String()
        ' Returns one string per row from the "addtions" column, in row order. An empty table, or
        ' any exception such as a DBNull value failing the conversion to String, yields Nothing
        ' instead of an array.
        Try
            If dt.Rows.Count > 0 Then
                Dim row As DataRow
                ' VB array bounds are inclusive, so an upper bound of Count-1 gives exactly Count
                ' slots; 3 rows give indexes 0 to 2.
                Dim strAddtions(dt.Rows.Count - 1) As String
                For intIndex = 0 To dt.Rows.Count - 1
                    row = dt.Rows(intIndex)
                    strAddtions(intIndex) = row("addtions")
                Next
                Return strAddtions
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "Address 3Network Helper"
    ''' <summary>
    ''' Map Tarrif type to 3 Type
    ''' </summary>
    Private Function MapTarrifType(ByVal sTarrifType As String) As String
        ' Maps the display tariff type to the name the service expects. Any other value reaches
        ' Case Else and the function returns Nothing, its default.
        Select Case sTarrifType
            Case "Pay as you go"
                Return "payAsYouGo"
            Case "Contract"
                Return "Contract"
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Map Address Line
    ''' </summary>
    Private Sub MapAddressLines(ByVal AddresType As String, ByVal HouseNo As String, ByVal FlatNo As String, ByVal HouseName As String, ByVal StreetName As String, ByVal Town As String)
        Select Case AddresType
            Case "Current"
                If HouseNo <> "" Then
                    mCurrentAddressLine1 = HouseNo
                    If FlatNo <> "" Then
                        ' Example: number "12", flat "B", name "Rose Court", street "High St"
                        ' gives "12" / "B Rose Court" / "High St". A flat with an empty name
                        ' leaves a trailing space.
                        mCurrentAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mCurrentAddressLine2 = HouseName
                    End If
                    mCurrentAddressLine3 = StreetName
                    mCurrentCity = Town
                End If
                ' The three conditions exclude each other, so at most one block writes for a given
                ' input.
                If HouseNo = "" And FlatNo <> "" Then
                    mCurrentAddressLine1 = FlatNo
                    mCurrentAddressLine2 = StreetName
                    mCurrentCity = Town
                End If
                If HouseNo = "" And FlatNo = "" And HouseName <> "" Then
                    mCurrentAddressLine1 = HouseName
                    mCurrentAddressLine2 = StreetName
                    mCurrentCity = Town
                End If

            Case "Previous"
                If HouseNo <> "" Then
                    mPreviousAddressLine1 = HouseNo
                    If FlatNo <> "" Then
                        mPreviousAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mPreviousAddressLine2 = HouseName
                    End If
                    mPreviousAddressLine3 = StreetName
                    mPreviousCity = Town
                End If
                If HouseNo = "" And FlatNo <> "" Then
                    mPreviousAddressLine1 = FlatNo
                    mPreviousAddressLine2 = StreetName
                    mPreviousCity = Town
                End If
                If HouseNo = "" And FlatNo = "" And HouseName <> "" Then
                    mPreviousAddressLine1 = HouseName
                    mPreviousAddressLine2 = StreetName
                    mPreviousCity = Town
                End If
            Case "PreviousPrevious"
                If HouseNo <> "" Then
                    mPreviousPreviousAddressLine1 = HouseNo
                    If FlatNo <> "" Then
                        mPreviousPreviousAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mPreviousPreviousAddressLine2 = HouseName
                    End If
                    mPreviousPreviousAddressLine3 = StreetName
                    mPreviousPreviousCity = Town
                End If
                If HouseNo = "" And FlatNo <> "" Then
                    mPreviousPreviousAddressLine1 = FlatNo
                    mPreviousPreviousAddressLine2 = StreetName
                    mPreviousPreviousCity = Town
                End If
                If HouseNo = "" And FlatNo = "" And HouseName <> "" Then
                    mPreviousPreviousAddressLine1 = HouseName
                    mPreviousPreviousAddressLine2 = StreetName
                    mPreviousPreviousCity = Town
                End If
        End Select
    End Sub

#End Region

#Region "Helper Function"

    ''' <summary>
    ''' Shows an information message and then returns the user to the customer tab.
    ''' </summary>
    Private Sub Msg(ByVal strMsg As String)
        mCommon.MsgBox(strMsg, MsgBoxStyle.Information, "salestar connect")
        tcConectionWizard.SelectedTab = tpgCustomer
    End Sub

    ''' <summary>
    ''' Clears the credit-check and registration flags and fields without calling the web service,
    ''' unlike Cancle3Sale. It also re-enables the connections count and clears notes and max MRC.
    ''' Handset, tariff and credential fields are left as they are.
    ''' </summary>
    Private Sub ManuallyReset()
        mboolCreditCheckSucsess = False
        mboolPrePayRegisterSucess = False
        mboolWaitResponse = False
        cmbCreditStatus.SelectedValue = 0
        mintCreditStatusID = 0
        mstrNetworkSaleID = ""
        txtCreditReference.Text = ""
        txtMigratePhoneNumber.Text = ""
        txtAgreementReferenceNo.Text = ""
        txtAgreementReferenceNo.ReadOnly = False
        chkRegisterConAuto.Enabled = True
        mintEbuisnessProcessID = 0
        txtNumberOfConnectionsRequired.Enabled = True
        txtNotes.Text = ""
        txtMaxMRC.Text = ""
    End Sub

    ''' <summary>
    ''' Sets up controls for the selected connection definition and does nothing if that definition
    ''' is not in dtConnectionDefinition. The steps run in order and later ones override earlier
    ''' ones. First, the auto-register checkbox follows IsRegisterwith3Network for the prepay flag.
    ''' Then the prepay flag sets the credit and payment panels. Last, tariff process IDs 11, 13 and
    ''' EE_EBUSINESS_PROCESS_ID force auto-registration on.
    ''' </summary>
    Private Sub SetAutomateStyle()
        Dim row As DataRow
        Dim rows() As DataRow
        rows = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
        If rows.Length > 0 Then
            row = rows(0)
            Dim isPrePay = CBool(row("bPrePay"))
            ' The prepay flag is passed as 1 or 0.
            If IsRegisterwith3Network(IIf(isPrePay, 1, 0)) Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)

            Else
                chkRegisterConAuto.Checked = False
                chkRegisterConAuto.Enabled = False
                EnableDisableCreditControls(True)
            End If

            'Prepay Connection Dont need to be credit checked
            If isPrePay Then
                pnlCreditCheck.Enabled = False
                pnlPaymentMethod.Enabled = False
            Else
                pnlCreditCheck.Enabled = True
                pnlPaymentMethod.Enabled = True

            End If


            ' This check is separate from the If chain below, so an ID of 11 forces
            ' auto-registration here and still reaches the chain's Else branch for the customer
            ' panel settings.
            If intTariffEbusinessProcessID = 11 Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)
            End If

            If intTariffEbusinessProcessID = 13 Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                UcCustomerPanel2.HideExistingCustomer = False
                UcCustomerPanel2.HideCreditCard = False
                EnableDisableCreditControls(False)
            ElseIf intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                UcCustomerPanel2.HideExistingCustomer = True
                UcCustomerPanel2.HideCreditCard = False
                UcCustomerPanel2.HideExistingMobile = False
                cmbOwnsCreditCardf.Visible = True

                EnableDisableCreditControls(False)

            Else
                UcCustomerPanel2.HideExistingCustomer = True
                UcCustomerPanel2.HideCreditCard = False
            End If

            ' The phone controls are only changed once a tariff is selected, which is tested
            ' through cmbTariffSearch.Tag. SIM-only sales then lock phone selection.
            If cmbTariffSearch.Tag IsNot Nothing Then
                If EnumHandsetOption = HandsetOption.SimOnly Then
                    cmbPhoneSearch.Enabled = False
                    btnPhoneBrowse.Enabled = False
                Else
                    cmbPhoneSearch.Enabled = True
                    btnPhoneBrowse.Enabled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fetches trackable items for this site, connection definition and dealer, and stores the
    ''' chosen phone's trackable item ID. It also stores the PIN value when one exists; no buttons
    ''' are changed here. A Product must already sit in cmbPhoneSearch.Tag, because its class ID and
    ''' item ID are read without a null check.
    ''' </summary>
    Private Sub DissablePINButtons()
        Dim dsTrackable As DataSet = Nothing
        dsTrackable = oWS.PINTrackableItemList(cSession.LogedInSiteID, 0, iConnectionDefinitionID, cSession.DealerCode)
        Dim row As DataRow
        Dim rows() As DataRow
        Dim strColumnName As String = GetTrackableColmunName(5, CType(cmbPhoneSearch.Tag, Product).pProductClassID)
        If strColumnName <> "" Then
            ' The filter keeps rows whose PIN column is non-empty for this phone; with column ColX
            ' and item 7 it reads "ColX<>'' AND TrackableItemID=7".
            rows = dsTrackable.Tables("tblTrackableItem").Select(String.Format("{0}<>'' AND TrackableItemID={1}", strColumnName, cmbPhoneSearch.Tag.pTrackableItemID))
        End If

        Dim rowClass() As DataRow
        rowClass = dsTrackable.Tables("tblTrackableFormatID").Select("TrackableFormatTypeID=5")

        ' Set before the exit check, so the item ID is stored even when no PIN is found.
        IntTrackableItemID = cmbPhoneSearch.Tag.pTrackableItemID
        ' rows is Nothing when no column name was found. The method also exits when there are no
        ' type-5 format rows or no matching item rows, leaving strPINNo unchanged.
        If rows Is Nothing OrElse (rowClass.Length = 0 Or rows.Length = 0) Then 'If there is no trackable item
            Exit Sub
        End If
        ' Each matching row overwrites strPINNo, so the last match wins.
        For Each row In rows
            Me.strPINNo = row(strColumnName).ToString
        Next

    End Sub

#Region "Proof"
    ''' <summary>
    ''' Vaidate if required Proof fields have been 
    ''' completed to store in the Database
    ''' </summary>
    ''' <returns>True if all required fields are completed, False if any minimum detail is missing</returns>
    Private Function ValidateProofEntry() As Boolean
        ' Checks run in order and only the first failure is shown. Index 0 counts as unselected,
        ' the same as -1. The image is required only for proof type value 3. An exception returns
        ' False with no message.
        Try
            If cmbProofType.SelectedIndex = -1 Or cmbProofType.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof type to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf cmbProofCategory.SelectedIndex = -1 Or cmbProofCategory.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof category to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf cmbProofType.SelectedValue = 3 Then
                If IsNothing(picProofPreview.Image) Then
                    mCommon.MsgBox("Please acquire/select a proof image to continue.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the customer's proofs and adds a Select column. It ticks proofs already linked to
    ''' this connection, or to none, and binds the grid. GetSelectedProofIDs runs before the rebind
    ''' and SetSelectedProofIDs after it, so ticks the user made survive the reload. The entries in
    ''' strTMobileProofID are then applied and the grid is filtered again and coloured.
    ''' </summary>
    Private Sub PopulateProofView()
        Try
            ' The check is true when iCustomerID holds its type's default value, so no proofs load
            ' before a customer is set.
            If iCustomerID = Nothing Then
                Exit Sub
            End If

            dsProofHolder = oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)

            'to allow Checkin Checkout
            Dim dcSelect As New DataColumn
            dcSelect.Caption = ""
            dcSelect.ColumnName = "Select"
            dcSelect.DataType = Type.GetType("System.Boolean")
            dcSelect.DefaultValue = 0
            ' The column can be added on every call because dsProofHolder was just replaced by a
            ' fresh service result. Existing rows take the default value, so they start unticked.
            dsProofHolder.Tables(0).Columns.Add(dcSelect)

            Dim rows As DataRow()
            If bIsEditConnection = True Then
                ' When editing, proofs for this connection and unlinked proofs are ticked; a new
                ' connection uses the -1 placeholder plus unlinked proofs.
                rows = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                rows = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If

            Dim row2 As DataRow
            Dim rows2 As DataRow()
            For Each r As DataRow In rows
                rows2 = dsProofHolder.Tables(0).Select("ProofID = " & r("ProofID"))

                For Each row2 In rows2
                    row2("Select") = 1
                Next
            Next

            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            If chkProofShowPrevious.Checked = False Then
                ' Unless previous proofs are shown, the view shows only ticked rows.
                dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = True"
            End If
            ' Saves the filter string in use: empty, or "Select = True".
            strProofFilterString = dsProofHolder.Tables(0).DefaultView.RowFilter.ToString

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
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False
            dgvProof.RowHeadersVisible = False

            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False
            mCommon.GridStyling(Me.dgvProof)

            With dgvProof.Columns
                .Clear()

                ' A zero-width ProofID column keeps the ID in the grid without showing it.
                .Add(mCommon.AddDataGridViewColumn("", "ProofID", 0))

                .Add(mCommon.AddDataGridViewColumn("", "Select", 20, , False, _
                                                   mCommon.GridColumnType.BoolColumn, , , , , , , , , , , True))

                .Add(mCommon.AddDataGridViewColumn("Picture", "ProofDocumentThumb", 60, , , _
                                                   mCommon.GridColumnType.ImageColumn, , , , , , , , , , , True))

                .Add(mCommon.AddDataGridViewColumn("Proof Category", "ProofCategory", 120, , , _
                                                   mCommon.GridColumnType.TextColumn, , , , , , , , , , , True))

                .Add(mCommon.AddDataGridViewColumn("Created", "CreatedDate", 70, , True, _
                                              mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", , , , , , , , , , True))

                .Add(mCommon.AddDataGridViewColumn("Proof Valid Till", "ProofValidTill", 70, , True, _
                                              mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", , , , , , , , , , True))

                .Add(mCommon.AddDataGridViewColumn("Notes", "Name", 120, , True, _
                                                   mCommon.GridColumnType.TextColumn, , , , , , , , , , , True))
            End With

            GetSelectedProofIDs()

            dgvProof.DataSource = dsProofHolder.Tables(0).DefaultView

            FilterProof()
            SetSelectedProofIDs()

            ' Applies a comma-separated list of "ProofID|ProofTypeID" pairs. For example,
            ' "12|3,15|4" ticks proof 12 and sets its ProofTypeID to 3. Empty entries, entries
            ' without exactly one pipe and IDs not in the table are skipped.
            If strTMobileProofID <> "" Then
                Dim strArray1 As String() = strTMobileProofID.Split(",")
                If strArray1.Length > 0 Then
                    For Each strProofIDHolder As String In strArray1
                        If strProofIDHolder = "" Then

                        Else
                            Dim strArray2 As String() = strProofIDHolder.Split("|")
                            If strArray2.Length = 2 Then
                                Dim rowsHolder As DataRow() = _
                                dsProofHolder.Tables(0).Select("ProofID =" & strArray2(0))
                                If rowsHolder.Length > 0 Then
                                    rowsHolder(0)("Select") = True
                                    rowsHolder(0)("ProofTypeID") = strArray2(1)
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            ' Filtered again so rows newly ticked from the list appear under the "Select = True"
            ' filter before the colouring pass.
            FilterProof()
            ColourProofGridByCheckingProofValidTillDate()

        Catch ex As Exception
            ' Any failure while loading or binding is shown to the user as a critical message
            ' rather than thrown.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region

#End Region

End Class
