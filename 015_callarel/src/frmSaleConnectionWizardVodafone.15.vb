' Runs the credit-check and sale side of a connection wizard form: cancelling a network sale
' through the integration web service, mapping tariff types and address parts into the form's
' address fields, resetting or enabling credit-check controls, and loading and validating customer
' proof documents. The methods share form-level state such as mstrNetworkSaleID, the credit and
' registration flags, dtCreditCheck and dsProofHolder. Cancle3Sale and ManuallyReset both return
' that shared state to a pre-check condition, so a field added to one often needs adding to the
' other. Option Compare Text makes the string tests below, including the Select Case on address
' type, case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Web

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    '####################################################################################################
#Region "Credit Check"

    'Ebuisness aouth token

    'Paramas for eBusiness Sale

#End Region
    '####################################################################################################

    Private Function Cancle3Sale(ByVal intNetworkID As Integer, ByVal reason As String) As Boolean

        Dim drtemp As DataRow
        Try

            ' Builds the integration service client from the main service path, so both services
            ' must live side by side under the same server root.
            Dim ws As New wsi.wsIntegration
            ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim drCredit() As DataRow
            ' Looks up the stored credit-check row for the current connection before the cancel
            ' call, so it can be removed once the sale is gone.
            drCredit = dtCreditCheck.Select("ConnectionID=" & iConnectionID)

            Dim bstrPurchaseID As String
            ' The cancel call reports success by returning an empty string; any other text is
            ' treated as a failure and leaves all state untouched.
            bstrPurchaseID = ws.CancelSale(intNetworkID, mstrNetworkSaleID, reason, "", mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            If bstrPurchaseID = "" Then

                'remove the value in the table
                If drCredit.Length > 0 Then
                    ' Only the first matching credit row is deleted; Delete marks it for removal
                    ' in dtCreditCheck rather than dropping it immediately.
                    drtemp = drCredit(0)
                    drtemp.Delete()
                End If

                WriteToLog("## Cancel Sale Sucsess ##,SaleID" & mstrNetworkSaleID)
                ' Clears the sale ID only after logging, so the log line still records which sale
                ' was cancelled.
                mstrNetworkSaleID = ""

                txtreason.Text = ""
                txtDepAmt.Text = ""
                DepRef.Text = ""
                chkRomingAuth.Checked = False
                txtMaxhandset.Text = ""
                txtCreditLimt.Text = ""

                ' The rest of the success branch undoes a completed credit check: clears the
                ' credit inputs, resets the success and wait flags, re-enables the check button
                ' and stored registration counts, and drops the eBusiness credentials so a new
                ' check must supply them again.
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
                ' The agreement reference is made editable again because a new sale may need a
                ' different one.
                txtAgreementReferenceNo.ReadOnly = False

                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            ' Any exception raises the shared abort flag, which a progress thread elsewhere reads,
            ' then logs the message and reports failure.
            mCommon.gbAbortPregressThread = True
            WriteToLog("Cancel Sale Fails,SaleID" & mstrNetworkSaleID & " " & ex.Message.ToString)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Copies the "addtions" column of every row into a string array, in row order; e.g. three rows
    ''' give a three-element array.
    ''' </summary>
    Private Function ThreeAddtions(ByVal dt As DataTable) As String()
        Try
            ' With no rows the function falls through to its end and returns Nothing, the same
            ' result as when reading a row throws.
            If dt.Rows.Count > 0 Then
                Dim str(dt.Rows.Count - 1) As String

                Dim dr As DataRow
                For i As Integer = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(i)
                    str(i) = dr("addtions")
                Next
                Return str
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Maps a tariff type label to the value sent to the network; with Option Compare Text, "pay as
    ''' you go" also matches the first case.
    ''' </summary>
    Private Function MapTarrifType(ByVal sTarrifType As String) As String

        If sTarrifType = "Pay as you go" Then
            Return "payAsYouGo"
        ElseIf sTarrifType = "Contract" Then
            Return "Contract"
        Else

        End If


    End Function
    ''' <summary>
    ''' Fills one of three sets of address fields (current, previous, previous-previous) chosen by
    ''' AddresType; any other type changes nothing.
    ''' </summary>
    Private Sub MapAddressLines(ByVal AddresType As String, _
                                ByVal HouseNo As String, _
                                ByVal FlatNo As String, _
                                ByVal HouseName As String, _
                                ByVal StreetName As String, _
                                ByVal Town As String)

        Select Case AddresType
            Case "Current"

                If HouseNo <> "" Then

                    mCurrentAddressLine1 = HouseNo

                    If FlatNo <> "" Then

                        mCurrentAddressLine2 = FlatNo & " " & HouseName

                    Else

                        mCurrentAddressLine2 = HouseName

                    End If

                    mCurrentAddressLine3 = StreetName
                    mCurrentCity = Town

                End If

                ' The three conditions exclude each other, so at most one branch runs; with no
                ' number, flat or name, the fields keep their earlier values.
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

            ' Same layout rules as the current address, written to the previous-address fields.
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

            ' Same layout rules again, written to the previous-previous address fields.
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

    ''' <summary>
    ''' Shows an information message and then switches to the customer tab, so validation messages
    ''' land the user where the data is entered.
    ''' </summary>
    Private Sub Msg(ByVal strMsg As String)

        mCommon.MsgBox(strMsg, MsgBoxStyle.Information, "calritro connect")
        tcConectionWizard.SelectedTab = tpgCustomer

    End Sub

    ''' <summary>
    ''' A lighter reset than the one done after a successful cancel: it clears the credit flags,
    ''' status, sale ID and references but leaves deposit, limit and credential fields alone, and
    ''' also unlocks the connection count and clears notes.
    ''' </summary>
    Private Sub ManuallyReset()

        mboolCreditCheckSucsess = False
        mboolPrePayRegisterSucess = False
        mboolWaitResponse = False

        cmbCreditStatus.SelectedValue = 0
        mintCreditStatusID = 0

        mstrNetworkSaleID = ""
        txtCreditReference.Text = ""
        txtAgreementReferenceNo.Text = ""
        txtAgreementReferenceNo.ReadOnly = False

        chkRegisterConAuto.Enabled = True

        mintEbuisnessProcessID = 0

        txtNumberOfConnectionsRequired.Enabled = True

        txtNotes.Text = ""

    End Sub

    ''' <summary>
    ''' Sets which credit and registration controls are usable, based on the prepay flag of the
    ''' selected connection definition; nothing changes when that definition is not found.
    ''' </summary>
    Private Sub SetAutomateStyle()

        Dim bIsPrePay As Boolean
        Dim drConnectionDefinition As DataRow

        Dim drConectionDefinitionn As DataRow() = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

        If drConectionDefinitionn.Length > 0 Then
            drConnectionDefinition = drConectionDefinitionn(0)

            bIsPrePay = CBool(drConnectionDefinition("bPrePay"))

            ' IIf returns an Object, so 1 for prepay and 0 otherwise is passed through to the
            ' registration test.
            If IsRegisterwith3Network(IIf(bIsPrePay = True, 1, 0)) = True Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True

                ' When automatic registration is possible the manual credit controls are disabled,
                ' and the reverse otherwise.
                EnableDisableCreditControls(False)
            Else
                chkRegisterConAuto.Checked = False
                chkRegisterConAuto.Enabled = False

                EnableDisableCreditControls(True)
            End If

            If bIsPrePay = True Then
                ' Prepay connections need no credit check or payment method, so both panels are
                ' locked.
                pnlCreditCheck.Enabled = False
                pnlPaymentMethod.Enabled = False
            Else
                pnlCreditCheck.Enabled = True
                pnlPaymentMethod.Enabled = True
            End If

            ' Placed after the registration test so a tariff process ID of 11 always forces
            ' automatic registration on, overriding the earlier branch.
            If intTariffEbusinessProcessID = 11 Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)
            End If

            ' Handset search is only adjusted once a tariff has been chosen; a SIM-only option
            ' disables phone selection.
            If Not cmbTariffSearch.Tag Is Nothing Then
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

    Private Sub DissablePINButtons()


        Dim ds As DataSet = Nothing
        Dim dr() As DataRow
        Dim drIsPIN() As DataRow
        ' Fetches the trackable items and formats for this site, connection definition and dealer
        ' from the main service.
        ds = common.oWS.PINTrackableItemList(cSession.LogedInSiteID, 0, iConnectionDefinitionID, cSession.DealerCode)

        ' Selects the chosen device's item row only if its Format10 value is non-empty; Tag is
        ' read late-bound for its pTrackableItemID.
        dr = ds.Tables("tblTrackableItem").Select("Format10<> '' AND TrackableItemID=" & txtSelectedDevice.Tag.pTrackableItemID)
        drIsPIN = ds.Tables("tblTrackableFormatID").Select("TrackableFormatID=10")

        ' The item ID is stored before the early exit, so it is kept even when the device has no
        ' format 10 data.
        IntTrackableItemID = txtSelectedDevice.Tag.pTrackableItemID


        If drIsPIN.Length = 0 Or dr.Length = 0 Then
            Exit Sub
        End If


    End Sub
    ''''' Proof
    Private Function ValidateProofEntry() As Boolean

        ' Checks the fields one at a time and stops at the first problem, so the user sees a
        ' single message per attempt.
        Try

            'Proof Name
            If txtProofName.Text.Trim = "" Then
                mCommon.MsgBox("Please enter an identifier to continue.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            'Proof Type
            If cmbProofType.SelectedIndex = -1 Or cmbProofType.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof type to continue.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            'Proof Category
            If cmbProofCategory.SelectedIndex = -1 Or cmbProofCategory.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof category to continue.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
    Private Sub PopulateProofView()

        Try

            ' Without a saved customer there are no proofs to list, so the grid is left as it was.
            If iCustomerID = 0 Then
                Exit Sub
            End If

            'Get Proof List
            dsProofHolder = common.oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)

            'Create Select Column
            Dim dc As New DataColumn
            dc.Caption = ""
            dc.ColumnName = "Select"
            dc.DataType = Type.GetType("System.Boolean")
            ' The default of 0 is converted to False by the Boolean column, so every proof starts
            ' unticked.
            dc.DefaultValue = 0
            dsProofHolder.Tables(0).Columns.Add(dc)

            Dim drProofList() As DataRow
            'Retrieve the proof list
            If bIsEditConnection = True Then
                ' When editing, proofs linked to this connection or to none are ticked; for a new
                ' connection, rows tagged -1 or null are used instead.
                drProofList = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                drProofList = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If

            'check those values..!
            Dim drProof As DataRow
            Dim dr() As DataRow
            Dim drNew As DataRow
            For Each drProof In drProofList

                'If dr exists
                dr = dsProofHolder.Tables(0).Select("ProofID = " & drProof("ProofID"))
                For Each drNew In dr

                    ' A proof ID can match more than one row, and each match is ticked.
                    drNew("Select") = 1

                Next

            Next

            'Apply Show Previous Check
            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            ' Unless previous proofs are requested, the view shows only ticked rows.
            If chkProofShowPrevious.Checked = False Then dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = True"

            'Grid Styling

            'Setting the DataGridView control properties.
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
            ' Column generation is off, so only the columns added below appear and the Select and
            ' image columns bind by property name.
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False
            dgvProof.RowHeadersVisible = False
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False
            'Then calling the GridStyling function
            mCommon.GridStyling(dgvProof)
            With dgvProof.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Picture", "ProofDocumentThumb", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            dgvProof.DataSource = dsProofHolder.Tables(0).DefaultView

            ' Ticks proofs named in a comma-separated ID list; empty entries are skipped, e.g.
            ' "4,,7," ticks proofs 4 and 7 only.
            If strTMobileProofID <> "" Then
                Dim ProofList() As String = strTMobileProofID.Split(","c)
                If ProofList.Length > 0 Then

                    Dim proofID As String
                    Dim drs() As DataRow
                    For Each proofID In ProofList
                        If proofID = "" Then
                            Continue For
                        Else
                            Dim strFilterExpr As String = "ProofID =" & proofID

                            drs = dsProofHolder.Tables(0).Select(strFilterExpr)

                            If drs.Length > 0 Then
                                ' Runs after the data source and row filter are set; because the
                                ' view filters on Select, newly ticked rows appear in the grid
                                ' straight away.
                                drs(0)("Select") = True
                            End If
                        End If
                    Next

                End If
            End If


        Catch ex As Exception

            ' Load errors are shown to the user and not rethrown, so the grid may be left partly
            ' configured.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try


    End Sub

End Class
