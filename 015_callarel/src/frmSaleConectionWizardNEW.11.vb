' Drives parts of a sale connection wizard: cancelling a network sale through an integration web
' service, mapping address parts into current, previous and previous-previous slots, enabling
' controls for the chosen connection definition, looking up a PIN for the selected phone, and
' validating and listing customer proofs. The methods share the form's fields. Cancle3Sale and
' ManuallyReset clear the credit and registration state that SetAutomateStyle and the credit
' controls rely on. PopulateProofView fills dsProofHolder, which the grid shows through its
' DefaultView, and then applies selections from dtProofConnection and from a stored list of proof
' ID pairs. Option Compare Text makes every string comparison below ignore case, including the
' Select Case labels and the "" checks.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

    ''' <summary>
    ''' Read by SetAutomateStyle: when it is SimOnly, the phone search box and browse button are
    ''' disabled once a tariff has been chosen.
    ''' </summary>
    Private EnumHandsetOption As HandsetOption
    'Current,previous, prevoius previous addresses
    Private mPreviousAddressLine1 As String
    Private mPreviousAddressLine2 As String
    Private mPreviousAddressLine3 As String
    Private mPreviousCity As String
    Private mPreviousPreviousAddressLine1 As String
    Private mPreviousPreviousAddressLine2 As String
    Private mPreviousPreviousAddressLine3 As String
    Private mPreviousPreviousCity As String
    Private mCurrentAddressLine1 As String
    Private mCurrentAddressLine2 As String
    Private mCurrentAddressLine3 As String
    Private mCurrentCity As String
    ''' <summary>
    ''' Reset to 0 when a sale is cancelled successfully.
    ''' </summary>
    Private mintRegisteredaddtionsCount As Integer
    ''' <summary>
    ''' Reset to 0 by both Cancle3Sale and ManuallyReset.
    ''' </summary>
    Private mintCreditStatusID As Integer
    'CUSTOMER PROOF
    Private dsProofHolder As DataSet
    ''' <summary>
    ''' Rows link ProofIDs to connections. A NULL ConnectionID, or -1 for a new connection, counts
    ''' as belonging to the connection being worked on.
    ''' </summary>
    Private dtProofConnection As DataTable
    ''' <summary>
    ''' Holds comma-separated "ProofID|ProofTypeID" pairs. PopulateProofView marks each listed proof
    ''' as selected and sets its type after the grid is bound.
    ''' </summary>
    Private strTMobileProofID As String
    ''' <summary>
    ''' When non-zero, DissablePINButtons uses this site instead of the logged-in site.
    ''' </summary>
    Public iFullFillmentSiteID As Integer

    Friend WithEvents pnlPaymentMethod As System.Windows.Forms.Panel
    Friend WithEvents pnlCreditCheck As System.Windows.Forms.Panel
    Friend WithEvents btnPhoneBrowse As System.Windows.Forms.Button
    Friend WithEvents dgvProof As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Asks the integration service to cancel the current network sale. The service returns an
    ''' empty status on success; any other text returns False and leaves all state as it was. On
    ''' success it deletes the connection's credit-check row and clears the credit, registration and
    ''' e-business fields and controls, so a new credit check can be run. On an exception it sets
    ''' the abort flag and returns False.
    ''' </summary>
    Private Function Cancle3Sale(ByVal intNetworkID As Integer, ByVal reason As String) As Boolean
        Try
            Dim client As New wsi.wsIntegration
            ' The service URL comes from the session server path. Because the path is upper-cased
            ' before Replace, any casing of wsMain matches; for example "srv/wsMain.asmx" becomes
            ' "SRV/wsIntegration.ASMX".
            client.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim drCredit As DataRow
            Dim drsCredits() As DataRow
            ' The credit rows are looked up before the cancel call, but they are deleted only if
            ' the call succeeds.
            drsCredits = dtCreditCheck.Select("ConnectionID=" & iConnectionID)

            Dim lStatus As String = client.CancelSale(intNetworkID, mstrNetworkSaleID, reason, "", mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            If lStatus = "" Then
                If drsCredits.Length > 0 Then
                    drCredit = drsCredits(0)
                    ' Only the first matching credit-check row is deleted. DataRow.Delete marks
                    ' the row as deleted in dtCreditCheck rather than saving anything.
                    drCredit.Delete()
                End If
                WriteToLog("## Cancel Sale Sucsess ##,SaleID" & mstrNetworkSaleID)
                ' The sale ID is cleared only after it has been written to the log, so the log
                ' still names the cancelled sale.
                mstrNetworkSaleID = ""
                txtreason.Text = ""
                txtDepAmt.Text = ""
                DepRef.Text = ""
                chkRomingAuth.Checked = False
                txtMaxhandset.Text = ""
                txtCreditLimt.Text = ""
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
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' The flag is set only on an exception, not when the service returns a non-empty
            ' status.
            gbAbortPregressThread = True
            ' No reset has run on this path, so the logged sale ID is still the one that failed to
            ' cancel.
            WriteToLog("Cancel Sale Fails,SaleID" & mstrNetworkSaleID & " " & ex.Message.ToString())
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the "addtions" column of each row into a string array in row order. A table with no
    ''' rows falls through to the end of the function and returns Nothing. A conversion failure also
    ''' returns Nothing, through the Catch block.
    ''' </summary>
    Private Function ThreeAddtions(ByVal dt As DataTable) As String()
        Try
            'Functions converts a table to array of strings
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow
                Dim aryStr(dt.Rows.Count - 1) As String
                For i As Integer = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(i)
                    ' The cell is converted to String implicitly. A DBNull value throws here, and
                    ' the whole call then returns Nothing.
                    aryStr(i) = dr("addtions")
                Next
                Return aryStr
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Maps the display tariff type to the service value. Matching ignores case under Option
    ''' Compare Text, so "pay as you go" also gives "payAsYouGo". Any other value returns Nothing.
    ''' </summary>
    Private Function MapTarrifType(ByVal sTarrifType As String) As String
        Select Case sTarrifType
            Case "Pay as you go"
                Return "payAsYouGo"
            Case "Contract"
                Return "Contract"
        End Select
    End Function
    ''' <summary>
    ''' Fills the slot chosen by AddresType; an unknown type changes nothing. The rules are applied
    ''' in turn to every slot. Example: HouseNo "12", FlatNo "3", HouseName "Rose Court", StreetName
    ''' "High St" gives Line1 "12", Line2 "3 Rose Court", Line3 "High St". With only FlatNo "3" it
    ''' gives Line1 "3" and Line2 "High St". When house number, flat and name are all empty, nothing
    ''' is assigned, not even City.
    ''' </summary>
    Private Sub MapAddressLines(ByVal AddresType As String, ByVal HouseNo As String, ByVal FlatNo As String, _
                                ByVal HouseName As String, ByVal StreetName As String, ByVal Town As String)
        Select Case AddresType
            Case "Current"
                If Not HouseNo = "" Then
                    mCurrentAddressLine1 = HouseNo
                    If Not FlatNo = "" Then
                        mCurrentAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mCurrentAddressLine2 = HouseName
                    End If

                    mCurrentAddressLine3 = StreetName
                    mCurrentCity = Town
                End If

                ' Runs only when there is no house number. The street moves up to Line2, and Line3
                ' is left untouched.
                If HouseNo = "" And Not FlatNo = "" Then
                    mCurrentAddressLine1 = FlatNo
                    mCurrentAddressLine2 = StreetName
                    mCurrentCity = Town
                End If

                ' The house name is used as Line1 only when both the house number and the flat are
                ' empty.
                If HouseNo = "" And FlatNo = "" And Not HouseName = "" Then
                    mCurrentAddressLine1 = HouseName
                    mCurrentAddressLine2 = StreetName
                    mCurrentCity = Town
                End If
            Case "Previous"
                If Not HouseNo = "" Then
                    mPreviousAddressLine1 = HouseNo
                    If Not FlatNo = "" Then
                        mPreviousAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mPreviousAddressLine2 = HouseName
                    End If

                    mPreviousAddressLine3 = StreetName
                    mPreviousCity = Town
                End If

                If HouseNo = "" And Not FlatNo = "" Then
                    mPreviousAddressLine1 = FlatNo
                    mPreviousAddressLine2 = StreetName
                    mPreviousCity = Town
                End If

                If HouseNo = "" And FlatNo = "" And Not HouseName = "" Then
                    mPreviousAddressLine1 = HouseName
                    mPreviousAddressLine2 = StreetName
                    mPreviousCity = Town
                End If
            Case "PreviousPrevious"
                If Not HouseNo = "" Then
                    mPreviousPreviousAddressLine1 = HouseNo
                    If Not FlatNo = "" Then
                        mPreviousPreviousAddressLine2 = FlatNo & " " & HouseName
                    Else
                        mPreviousPreviousAddressLine2 = HouseName
                    End If

                    mPreviousPreviousAddressLine3 = StreetName
                    mPreviousPreviousCity = Town
                End If

                If HouseNo = "" And Not FlatNo = "" Then
                    mPreviousPreviousAddressLine1 = FlatNo
                    mPreviousPreviousAddressLine2 = StreetName
                    mPreviousPreviousCity = Town
                End If

                If HouseNo = "" And FlatNo = "" And Not HouseName = "" Then
                    mPreviousPreviousAddressLine1 = HouseName
                    mPreviousPreviousAddressLine2 = StreetName
                    mPreviousPreviousCity = Town
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Switches to the customer tab after the message, so the user is taken to where the details
    ''' are entered.
    ''' </summary>
    Private Sub Msg(ByVal strMsg As String)
        mCommon.MsgBox(strMsg, MsgBoxStyle.Information, "calritro connect")
        tcConectionWizard.SelectedTab = tpgCustomer
    End Sub
    ''' <summary>
    ''' Clears the credit-check and registration state without calling the cancel service. Unlike
    ''' Cancle3Sale, it also re-enables the connection-count box and clears the notes. It leaves the
    ''' e-business login fields, the registered handset and tariff IDs, and the credit-check rows as
    ''' they are.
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
    ''' Sets which controls are enabled for the current connection definition. If no definition row
    ''' matches iConnectionDefinitionID, nothing changes. The e-business process checks run after
    ''' the network check, so for process IDs 11 and 13 auto-registration stays ticked and the
    ''' credit controls stay off, whatever the network check decided.
    ''' </summary>
    Private Sub SetAutomateStyle()
        Dim drsConnectionDef As DataRow()
        Dim drConnectionDef As DataRow
        Dim bPayAsYouGoCount As Boolean
        drsConnectionDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
        If drsConnectionDef.Length > 0 Then
            drConnectionDef = drsConnectionDef(0)
            ' Converted implicitly from the bPrePay column. It is passed on as 1 or 0 and also
            ' decides whether the credit-check and payment panels are enabled.
            bPayAsYouGoCount = drConnectionDef("bPrePay")

            'When not Automated the user has to go select a Network
            If IsRegisterwith3Network(IIf(bPayAsYouGoCount, 1, 0)) Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)
            Else
                chkRegisterConAuto.Checked = False
                chkRegisterConAuto.Enabled = False
                EnableDisableCreditControls(True)
            End If

            If bPayAsYouGoCount Then
                pnlCreditCheck.Enabled = False
                pnlPaymentMethod.Enabled = False
            Else
                pnlCreditCheck.Enabled = True
                pnlPaymentMethod.Enabled = True
            End If

            'These e-business processes register the connection automatically.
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
            Else
                UcCustomerPanel2.HideExistingCustomer = True
                UcCustomerPanel2.HideCreditCard = True
            End If

            ' The phone controls are changed only after a tariff has been chosen, which is when
            ' its Tag is set. Until then they keep their current state.
            If Not cmbTariffSearch.Tag Is Nothing Then
                If EnumHandsetOption = frmSaleConectionWizardNEW.HandsetOption.SimOnly Then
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
    ''' Reads trackable items for the fulfilment site (or the logged-in site) and the current
    ''' connection definition. It sets IntTrackableItemID from the selected phone, and strPINNo when
    ''' a matching row has a value in the PIN column. If no phone is selected, a new Product's
    ''' default IDs are used.
    ''' </summary>
    Private Sub DissablePINButtons()
        Dim dsRes As DataSet = Nothing
        dsRes = oWS.PINTrackableItemList(IIf(iFullFillmentSiteID <> 0, iFullFillmentSiteID, cSession.LogedInSiteID), 0, iConnectionDefinitionID, cSession.DealerCode)

        Dim drsProductClass() As DataRow = New DataRow() {}
        Dim drs() As DataRow
        'To find which product is semected.
        Dim sTrackableColumnName As String = GetTrackableColmunName(5, CType(If(cmbPhoneSearch.Tag Is Nothing, New Product, CType(cmbPhoneSearch.Tag, Product)), Product).pProductClassID)
        If sTrackableColumnName <> "" Then
            ' For example, column "PIN" and item 42 give the filter "PIN<>'' AND
            ' TrackableItemID=42", which keeps only rows that have a value.
            drsProductClass = dsRes.Tables("tblTrackableItem").Select( _
            String.Format("{0}<>'' AND TrackableItemID={1}", sTrackableColumnName, CType(If(cmbPhoneSearch.Tag Is Nothing, New Product, CType(cmbPhoneSearch.Tag, Product)), Product).pTrackableItemID))
        End If
        drs = dsRes.Tables("tblTrackableFormatID").Select("TrackableFormatTypeID=5")
        ' IntTrackableItemID is set before the early exit, so it is updated even when no PIN is
        ' found.
        IntTrackableItemID = CType(If(cmbPhoneSearch.Tag Is Nothing, New Product, CType(cmbPhoneSearch.Tag, Product)), Product).pTrackableItemID
        ' Exits when there is no trackable format of type 5 or no matching product row. In that
        ' case strPINNo keeps whatever value it had before.
        If drs.Length = 0 Or drsProductClass.Length = 0 Then
            Exit Sub
        End If
        Dim dr As DataRow
        ' If several rows match, strPINNo ends up with the value from the last one.
        For Each dr In drsProductClass 'All returns records are permitted.
            strPINNo = dr(sTrackableColumnName).ToString
        Next
    End Sub
    ''' <summary>
    ''' Checks the proof entry fields in order and stops at the first problem with a message. Index
    ''' 0 of each combo counts as no selection. An image is required only when the proof type value
    ''' is 3. An exception returns False without a message.
    ''' </summary>
    Private Function ValidateProofEntry() As Boolean
        Try
            If cmbProofType.SelectedIndex = -1 Or cmbProofType.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof type to continue.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            If cmbProofCategory.SelectedIndex = -1 Or cmbProofCategory.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof category to continue.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            If cmbProofType.SelectedValue = 3 Then
                If IsNothing(picProofPreview.Image) Then
                    mCommon.MsgBox("Please acquire/select a proof image to continue.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reloads the customer's proofs and marks the ones linked to this connection. It then rewrites
    ''' each Name cell into a short display text and binds the table's DefaultView to dgvProof.
    ''' Finally it applies the stored ProofID and type pairs and colours the rows by expiry.
    ''' </summary>
    Private Sub PopulateProofView()
        Try
            ' Without a customer, nothing is loaded and the grid keeps its previous contents.
            If CInt(iCustomerID) = 0 Then Exit Sub

            dsProofHolder = oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)

            ' add select custom column
            Dim dc As New DataColumn
            dc.Caption = "" ' Select
            dc.ColumnName = "Select"
            dc.DataType = Type.GetType("System.Boolean")
            ' A default of 0 on a Boolean column is stored as False, so proofs start unselected.
            dc.DefaultValue = 0
            dsProofHolder.Tables(0).Columns.Add(dc)

            Dim drs As DataRow()
            If bIsEditConnection Then
                ' When editing a connection, proofs linked to it and unlinked ones are
                ' pre-selected. A new connection uses -1 instead.
                drs = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                drs = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If
            Dim drProof As DataRow
            For Each dr As DataRow In drs
                ' Reusing drs here does not change the outer loop, because For Each took the
                ' original array when the loop started.
                drs = dsProofHolder.Tables(0).Select("ProofID = " & dr("ProofID"))
                For Each drProof In drs
                    drProof("Select") = 1
                Next
            Next
            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            ' Unless the show-previous box is ticked, the view shows only selected proofs. Rows
            ' selected later in this method also become visible under this filter.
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
            ' Because columns are not generated automatically, the grid shows only the columns
            ' added below.
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False
            dgvProof.RowHeadersVisible = False
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False

            GridStyling(dgvProof)
            With dgvProof.Columns
                .Clear()
                .Add(AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("File/Picture", "ProofDocumentThumb", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Proof Valid Till", "ProofValidTill", 110, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Notes", "Name", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            Dim dt As DataTable = dsProofHolder.Tables(0)
            If dt.Rows.Count > 0 Then
                Dim Description As String
                Dim Notes As String
                ' Rewrites Name for display. Description "Passport" with Notes "Scanned copy"
                ' gives "Description:Passport", a new line, then "Notes:Scanned...". Empty notes
                ' with Description "Utility bill" give "Utility", with no ellipsis. An empty
                ' description with Notes "abc" gives "abc...", and with no notes at all gives a
                ' single space. The data is reloaded on each call, so the truncation is not
                ' applied twice.
                For i As Integer = 0 To dt.Rows.Count - 1

                    Description = dt.Rows(i)("Description").ToString()
                    Notes = dt.Rows(i)("Name").ToString()

                    If Not Description.Length = 0 Then

                        If Not Notes.Length = 0 Then

                            If Notes.Length <= 7 Then
                                Notes = "Description:" + Description.Substring(0, Description.Length) + System.Environment.NewLine + "Notes:" + Notes.Substring(0, Notes.Length) + "..."
                            ElseIf Notes.Length > 7 Then
                                Notes = "Description:" + Description.Substring(0, Description.Length) + System.Environment.NewLine + "Notes:" + Notes.Substring(0, 7) + "..."
                            End If

                            dt.Rows(i)("Name") = Notes
                        Else

                            If Description.Length <= 7 Then
                                Notes = Description.Substring(0, Description.Length)

                            ElseIf Description.Length > 7 Then
                                Notes = Description.Substring(0, 7)

                            End If

                            dt.Rows(i)("Name") = Notes
                        End If

                    Else

                        If Notes.Length = 0 Then
                            Notes = " "
                        ElseIf Notes.Length <= 7 Then
                            Notes = Notes.Substring(0, Notes.Length) + "..."
                        ElseIf Notes.Length > 7 Then
                            Notes = Notes.Substring(0, 7) + "..."
                        End If
                        dt.Rows(i)("Name") = Notes
                    End If

                Next
            End If

            GetSelectedProofIDs()
            dgvProof.DataSource = dt.DefaultView
            SetSelectedProofIDs()

            Dim aryProofIDs() As String
            Dim aryProofIDsAndProofType() As String
            ArrangeProofList()
            Dim Proof As String
            ' For example, "15|2,18|3" selects ProofIDs 15 and 18 and sets their ProofTypeID to 2
            ' and 3. Empty entries, such as one left by a trailing comma, and entries without
            ' exactly two parts are skipped.
            If Not strTMobileProofID = "" Then
                aryProofIDs = strTMobileProofID.Split(",")
                If aryProofIDs.Length > 0 Then
                    For Each Proof In aryProofIDs
                        If Proof = "" Then
                        Else
                            aryProofIDsAndProofType = Proof.Split("|")
                            If aryProofIDsAndProofType.Length = 2 Then
                                ' we expect a collection of proof IDs and proof type IDs seperated by comma 
                                Dim dr() As DataRow
                                dr = dsProofHolder.Tables(0).Select("ProofID =" & aryProofIDsAndProofType(0))
                                If dr.Length > 0 Then
                                    dr(0).Item("Select") = True
                                    dr(0).Item("ProofTypeID") = aryProofIDsAndProofType(1)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            ' Colouring runs last, after all selections have been applied.
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            ' Any failure while loading or binding is shown as a critical message, and the grid is
            ' left as far as it got.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
