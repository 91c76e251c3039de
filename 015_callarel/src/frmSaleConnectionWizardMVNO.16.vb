' Helper routines for a connection-sale wizard form. They cancel a network sale through an
' integration web service and reset the credit-check and registration state. They also map tariff
' types and address parts into line-based fields, enable or disable controls for the chosen
' connection definition, look up a PIN for the selected handset, and validate and show proof
' documents. All of them read and write the form's shared state (mstrNetworkSaleID, the credit
' flags, dtCreditCheck, dsProofHolder), so Cancle3Sale and ManuallyReset must clear the same flags
' before the wizard can start over. Option Compare Text makes every = string comparison here
' case-insensitive, including MapTarrifType and the address Select Case.
Option Compare Text

Imports cConversion = Calritro.View.Common.Conversion
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports BarTender
Imports <xmlns:ns="SaleWizardMVNO.xsd">

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

#Region " Vairiables "

    'Hack for auto map epus

    'orange add-ons
#Region " Orange addons "
    ''' <summary>
    ''' Returns True only when the service answers with an empty string, which the code treats as
    ''' success. On success it deletes the credit-check row for this connection and clears the sale
    ''' ID, credit fields, flags and e-business credentials. A non-empty answer returns False and
    ''' leaves all state untouched. An exception also returns False after raising the shared abort
    ''' flag.
    ''' </summary>
    Private Function Cancle3Sale(ByVal intNetworkID As Integer, ByVal reason As String) As Boolean
        Try
            Dim oCnacel3Sale As New wsi.wsIntegration
            ' The whole path is upper-cased so the ordinal String.Replace finds "WSMAIN". For
            ' example "srv/app/wsMain.asmx" becomes "SRV/APP/wsIntegration.ASMX". A path without
            ' WSMAIN is used unchanged apart from case.
            oCnacel3Sale.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            ' The matching rows are fetched before the service call so that the row can be deleted
            ' once the cancel succeeds; the integer ID is concatenated into the filter.
            Dim dtrw() As DataRow = dtCreditCheck.Select("ConnectionID=" & iConnectionID)
            Dim dtr As DataRow
            Dim strResp As String = oCnacel3Sale.CancelSale(intNetworkID, mstrNetworkSaleID, reason, "", mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            If strResp = "" Then ' Successsfully Cancelled the Sale
                If dtrw.Length > 0 Then
                    dtr = dtrw(0)
                    ' Only the first matching row is deleted; Delete marks an existing row as
                    ' Deleted rather than removing it from the table.
                    dtr.Delete()
                End If
                WriteToLog("## Cancel Sale Sucsess ##,SaleID" & mstrNetworkSaleID)
                ' The sale ID is logged before it is cleared. The reset below goes beyond
                ' ManuallyReset: it also clears the deposit, roaming, handset-limit and
                ' credit-limit fields, the registered handset, tariff and addition counters, and
                ' re-enables the credit-check button.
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
            End If

            Return False
        Catch ex As Exception
            ' The failure is made visible outside this method through the shared flag, in addition
            ' to the False return.
            mCommon.gbAbortPregressThread = True
            WriteToLog("Cancel Sale Fails,SaleID" & mstrNetworkSaleID & " " & ex.Message.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the "addtions" column of each row, in row order, into an array of the same length: 3
    ''' rows give indexes 0 to 2. An empty table falls past the If and returns Nothing. A failed
    ''' conversion, such as a DBNull value into String, is caught and also returns Nothing.
    ''' </summary>
    Private Function ThreeAddtions(ByVal dt As DataTable) As String()
        Try
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow
                Dim i As Integer
                ' A VB array is declared with its upper bound, so Count - 1 gives exactly Count
                ' elements.
                Dim strAdditions(dt.Rows.Count - 1) As String
                For i = 0 To dt.Rows.Count - 1 'for each for additions list(SalePlanList) 
                    dr = dt.Rows(i)
                    strAdditions(i) = dr("addtions")
                Next
                Return strAdditions
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Under Option Compare Text, "pay as you go" or "CONTRACT" also match. Any other value reaches
    ''' End Function and returns Nothing.
    ''' </summary>
    Private Function MapTarrifType(ByVal sTarrifType As String) As String
        If sTarrifType = "Pay as you go" Then
            Return "payAsYouGo"
        ElseIf sTarrifType = "Contract" Then
            Return "Contract"
        End If
    End Function

    'biztalk web reference does not maps addreess lines as the given mapping(addressline 1,2,3),
    'since of this case it has been changed implicitly according to address line1,2,3 format instead very bad piece of coding implemented 
    'this function will verify and maps address fields as 3 address lines 
    Private Sub MapAddressLines(ByVal AddresType As String, ByVal HouseNo As String, ByVal FlatNo As String, ByVal HouseName As String, ByVal StreetName As String, ByVal Town As String)
        Select Case AddresType
            Case "Current"
                If HouseNo <> "" Then
                    mCurrentAddressLine1 = HouseNo
                    ' Example: HouseNo "12", FlatNo "3", HouseName "Oak Court", StreetName "High
                    ' St" give line1 "12", line2 "3 Oak Court", line3 "High St". Without a flat,
                    ' line2 is "Oak Court". A flat with an empty house name gives "3 " with a
                    ' trailing space.
                    mCurrentAddressLine2 = If(FlatNo <> "", FlatNo & " " & HouseName, HouseName)
                    mCurrentAddressLine3 = StreetName
                    mCurrentCity = Town
                End If
                ' With FlatNo "3", HouseName "Oak Court" and no house number, line1 is "3" and
                ' line2 is the street. The house name is dropped and line3 is not touched.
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
            ' Same three rules as the current address, written to the previous-address fields.
            Case "Previous"
                If HouseNo <> "" Then
                    mPreviousAddressLine1 = HouseNo
                    mPreviousAddressLine2 = If(FlatNo <> "", FlatNo & " " & HouseName, HouseName)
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
            ' Same three rules again, for the address before the previous one.
            Case "PreviousPrevious"
                If HouseNo <> "" Then
                    mPreviousPreviousAddressLine1 = HouseNo
                    mPreviousPreviousAddressLine2 = If(FlatNo <> "", FlatNo & " " & HouseName, HouseName)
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
    ''' After the message the wizard is switched to the customer tab.
    ''' </summary>
    Private Sub Msg(ByVal strMsg As String)
        mCommon.MsgBox(strMsg, MsgBoxStyle.Information, "salestar connect")
        tcConectionWizard.SelectedTab = tpgCustomer
    End Sub

    ''' <summary>
    ''' Clears the credit and registration state locally without calling the service or deleting the
    ''' credit-check row. It also disables the connection-count box and clears the notes.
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
        txtNumberOfConnectionsRequired.Enabled = False
        txtNotes.Text = ""

    End Sub

    ''' <summary>
    ''' Does nothing when no connection definition matches iConnectionDefinitionID. The blocks run
    ''' in order and later ones override earlier ones. Process ID 11 or 13 forces auto-registration
    ''' on and credit controls off even when IsRegisterwith3Network returned False.
    ''' </summary>
    Private Sub SetAutomateStyle()
        Dim dtr() As DataRow
        Dim dr As DataRow
        dtr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

        Dim BPrePay As Boolean
        If dtr.Length > 0 Then
            dr = dtr(0)
            BPrePay = CBool(dr("bPrePay"))
            ' The prepay flag is passed as 1 or 0.
            If IsRegisterwith3Network(IIf(BPrePay, 1, 0)) Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)
            Else
                chkRegisterConAuto.Checked = False
                chkRegisterConAuto.Enabled = False
                EnableDisableCreditControls(True)

            End If

            ' For prepay definitions the credit-check and payment panels are disabled, whatever
            ' the registration result.
            If BPrePay Then
                pnlCreditCheck.Enabled = False
                pnlPaymentMethod.Enabled = False
            Else
                pnlCreditCheck.Enabled = True
                pnlPaymentMethod.Enabled = True
            End If

            If (intTariffEbusinessProcessID = 11) Then
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                EnableDisableCreditControls(False)

            End If
            ' Only process 13 shows the existing-customer and credit-card parts of the customer
            ' panel; every other ID, including 11, hides them.
            If (intTariffEbusinessProcessID = 13) Then '(Mercantile without credit check)
                chkRegisterConAuto.Checked = True
                chkRegisterConAuto.Enabled = True
                UcCustomerPanel2.HideExistingCustomer = False
                UcCustomerPanel2.HideCreditCard = False
                EnableDisableCreditControls(False)

            Else
                UcCustomerPanel2.HideExistingCustomer = True
                UcCustomerPanel2.HideCreditCard = True
            End If
            ' Phone search is adjusted only once the tariff combo has a Tag. SIM-only sales
            ' disable handset selection.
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

    ''' <summary>
    ''' Fetches the trackable items for the site and connection definition, finds the column name
    ''' for format type 5 and the handset's product class, and stores the PIN from the matching rows
    ''' in strPINNo. cmbPhoneSearch.Tag must hold a Product, otherwise DirectCast throws.
    ''' </summary>
    Private Sub DissablePINButtons()
        Dim ds As DataSet = Nothing
        Dim drHandset() As DataRow
        ds = Common.oWS.PINTrackableItemList(cSession.LogedInSiteID, 0, iConnectionDefinitionID, cSession.DealerCode)
        Dim strTrackableitem As String
        Dim dr As DataRow
        Dim intProductClassId As Integer
        intProductClassId = DirectCast(cmbPhoneSearch.Tag, Product).pProductClassID
        strTrackableitem = GetTrackableColmunName(5, intProductClassId)
        If Not strTrackableitem = "" Then
            ' Keeps rows whose trackable column is non-empty and whose item ID equals the
            ' handset's; pTrackableItemID is read late-bound from the Tag.
            drHandset = ds.Tables("tblTrackableItem").Select(String.Format("{0}<>'' AND TrackableItemID={1}", strTrackableitem, cmbPhoneSearch.Tag.pTrackableItemID))
        End If
        Dim dtrFormat() As DataRow = ds.Tables("tblTrackableFormatID").Select("TrackableFormatTypeID=5")
        ' IntTrackableItemID is set even when the method exits without a PIN.
        IntTrackableItemID = cmbPhoneSearch.Tag.pTrackableItemID
        ' Exits when there is no type-5 format row, no column name (drHandset stays Nothing) or no
        ' matching row; strPINNo then keeps its previous value.
        If dtrFormat.Length = 0 Or drHandset Is Nothing OrElse drHandset.Length = 0 Then Exit Sub
        ' If several rows match, the last one's value is what remains.
        For Each dr In drHandset
            strPINNo = dr(strTrackableitem).ToString
        Next

    End Sub

    Private Function ValidateProofEntry() As Boolean
        Try
            ' Index -1 means nothing is selected and index 0 is also refused. Only proof type 3
            ' requires an image; other types pass without one.
            If cmbProofType.SelectedIndex = -1 Or cmbProofType.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof type to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf cmbProofCategory.SelectedIndex = -1 Or cmbProofCategory.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a proof category to continue.", MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf cmbProofType.SelectedValue = 3 Then 'Signature
                If IsNothing(picProofPreview.Image) Then
                    mCommon.MsgBox("Please acquire/select a proof image to continue.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception, such as a SelectedValue that cannot be compared with 3, counts as
            ' invalid.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the customer's proofs, adds a Boolean Select column and ticks those linked to this
    ''' connection or to none. It then builds the grid columns, shortens the Name text for display,
    ''' binds the grid and reapplies selections. Without a customer it returns early and leaves the
    ''' grid as it was.
    ''' </summary>
    Private Sub PopulateProofView()
        Dim dc As DataColumn
        Dim strProofDescription As String
        Dim drv() As DataRow
        Dim dtProofList As DataTable
        Dim strProofName As String
        Dim dr As DataRow
        Dim drav() As DataRow
        Dim drn As DataRow

        Try

            If iCustomerID = 0 Then Return

            dsProofHolder = Common.oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)
            dc = New DataColumn
            With dc
                .Caption = ""
                .ColumnName = "Select"
                .DataType = System.Type.GetType("System.Boolean")
                .DefaultValue = 0
            End With
            ' The dataset is fetched fresh on each call, so adding the column again does not
            ' collide.
            dsProofHolder.Tables(0).Columns.Add(dc)

            If bIsEditConnection Then
                ' Editing uses the connection's own ID and a new connection uses -1. Rows with a
                ' null ConnectionID are always ticked.
                drv = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                drv = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If
            For Each drn In drv
                drav = dsProofHolder.Tables(0).Select("ProofID = " & drn("ProofID"))
                For Each dr In drav
                    dr("Select") = 1
                Next
            Next

            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            ' Unless previous proofs are requested, only ticked rows are visible.
            If Not chkProofShowPrevious.Checked Then dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = 1"
            With dgvProof
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
                .MultiSelect = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = False
                .RowTemplate.Height = 50
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                mCommon.GridStyling(dgvProof)
                .Columns.Clear()
                .Columns.Add(AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("File/Picture", "ProofDocumentThumb", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("Proof Valid Till", "ProofValidTill", 110, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(AddDataGridViewColumn("Notes", "Name", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            dtProofList = dsProofHolder.Tables(0)
            If dtProofList.Rows.Count > 0 Then
                For iCount As Integer = 0 To dtProofList.Rows.Count - 1
                    strProofDescription = dtProofList.Rows(iCount).Item("Description").ToString
                    strProofName = dtProofList.Rows(iCount).Item("Name").ToString

                    ' The shortened text is written back into the table's Name column. Description
                    ' "Passport" with Name "Expires soon" becomes "Description:Passport", a
                    ' newline, then "Notes:Expires...". An empty Name with Description "Utility
                    ' bill" becomes "Utility". Both empty give " ". A Name-only value of exactly 7
                    ' characters matches neither < 7 nor > 7 and stays unchanged, without "...".
                    If strProofDescription.Length <> 0 Then
                        If strProofName.Length <> 0 Then
                            If strProofName.Length <= 7 Then
                                strProofName = "Description:" & strProofDescription.Substring(0, strProofDescription.Length) & System.Environment.NewLine & "Notes:" & strProofName.Substring(0, strProofName.Length) & "..."
                            ElseIf strProofName.Length > 7 Then
                                strProofName = "Description:" & strProofDescription.Substring(0, strProofDescription.Length) & System.Environment.NewLine & "Notes:" & strProofName.Substring(0, 7) & "..."
                            End If
                            dtProofList.Rows(iCount).Item("Name") = strProofName
                        Else
                            If strProofDescription.Length <= 7 Then
                                strProofName = strProofDescription.Substring(0, strProofDescription.Length)
                            ElseIf strProofDescription.Length > 7 Then
                                strProofName = strProofDescription.Substring(0, 7)
                            End If
                            dtProofList.Rows(iCount).Item("Name") = strProofName
                        End If
                    Else
                        If strProofName.Length = 0 Then
                            strProofName = " "
                        ElseIf strProofName.Length < 7 Then
                            strProofName = strProofName.Substring(0, strProofName.Length) & "..."
                        ElseIf strProofName.Length > 7 Then
                            strProofName = strProofName.Substring(0, 7) & "..."
                        End If
                        dtProofList.Rows(iCount).Item("Name") = strProofName
                    End If

                Next
            End If
            ' GetSelectedProofIDs runs before the DataSource assignment and SetSelectedProofIDs
            ' after it, so the first reads the grid before rebinding and the second works on the
            ' rebound rows.
            GetSelectedProofIDs()
            dgvProof.DataSource = dtProofList.DefaultView
            SetSelectedProofIDs()
            ArrangeProofList()

            ' The stored string holds comma-separated "ProofID|ProofTypeID" pairs. For example
            ' "15|2,18|4," ticks proofs 15 and 18 with types 2 and 4. Empty segments are skipped
            ' and segments without exactly two parts are ignored. Ticking happens after the filter
            ' is set, so the DataView shows these rows too.
            If strTMobileProofID <> String.Empty Then
                Dim strSectionArray() As String = strTMobileProofID.Split(","c)
                If strSectionArray.Length > 0 Then

                    For Each str As String In strSectionArray
                        If str = String.Empty Then Continue For
                        Dim strpairArray() As String = str.Split("|"c)
                        If strpairArray.Length = 2 Then
                            Dim prooflist As DataRow() = dsProofHolder.Tables(0).Select("ProofID =" & strpairArray(0))
                            If prooflist.Length > 0 Then
                                prooflist(0)("Select") = True
                                prooflist(0)("ProofTypeID") = strpairArray(1)
                            End If
                        End If

                    Next
                End If
            End If

            ' Colouring runs last, once every row that will be ticked has been ticked.
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            ' Any failure is shown as a critical message; the grid may be left partly set up.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#End Region

End Class
