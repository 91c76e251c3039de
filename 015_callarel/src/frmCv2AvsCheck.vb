' Records a card security and address check for one sale's invoice address and shows any earlier
' check in masked form. The constructors pass in the sale order table, the check result table, the
' customer row and the invoice address ID. On load, LoadLookUps fills both combos and fetches the
' lookup set with the customer's addresses. SetPreResultDetails then reads that set and the check
' table to fill the controls, so it must run after LoadLookUps. On save, the check row and the
' sale order row are written through the web service and reloaded. A new check ID is then linked
' to the address, and the owner form is refreshed with the reloaded tables.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common
Imports callarel.mCommon


Public Class frmCv2AvsCheck

    ''' <summary>
    ''' Sale order being edited; only row 0 is read or written, and it is replaced by the reloaded
    ''' table after a save.
    ''' </summary>
    Private dtSaleOrder As DataTable
    ''' <summary>
    ''' Check result rows, searched by Cv2AvsCheckResultID; a save adds a row here when no row has
    ''' the current ID.
    ''' </summary>
    Private dtCv2AvsCheck As DataTable
    Private drSaleCustomer As DataRow
    Private drInvoiceAddress As DataRow
    Private iInvoiceAddressID As Integer
    Private miCustomerID As Integer
    Private msPostCode As String

    ''' <summary>
    ''' Rows matching the invoice address, taken from a copy of the lookup address table; row 0 is
    ''' the one linked to a new check after saving.
    ''' </summary>
    Private drCustomerAddress() As DataRow
    ''' <summary>
    ''' ID of the check linked to the invoice address; 0 means the address has no check yet.
    ''' </summary>
    Private miCv2AvsCheckResultID As Integer

    Private miSaleChannelID As SaleOrderChannel

    ''' <summary>
    ''' Unmasked card number; the text box shows it with stars, and this field keeps the full value
    ''' for saving and for the view-full button.
    ''' </summary>
    Private strCreditCardNumber As String = ""
    Private bUsePaymentIntegration As Boolean
    ''' <summary>
    ''' Lookup set from GetCv2AvsCheckLookUp, holding card types and the customer's addresses;
    ''' SetPreResultDetails reads it after LoadLookUps has filled it.
    ''' </summary>
    Dim dsLoookUp As DataSet

    Public Sub New()

        InitializeComponent()
        miSaleChannelID = SaleOrderChannel.Retail

    End Sub

    Public Sub New(ByVal SaleOrder As DataTable, ByVal Cv2AvsResults As DataTable, ByVal Customer As DataRow, ByVal InvoiceAddressID As Integer, ByVal SaleChannelID As Integer)

        InitializeComponent()

        dtSaleOrder = SaleOrder
        dtCv2AvsCheck = Cv2AvsResults
        drSaleCustomer = Customer
        iInvoiceAddressID = InvoiceAddressID
        miSaleChannelID = CType(SaleChannelID, SaleOrderChannel)

    End Sub

    ''' <summary>
    ''' View-only entry point: the customer row supplies the invoice address, the check results come
    ''' straight from the web service, and Save is hidden, so no sale order table is needed.
    ''' </summary>
    Public Sub New(ByVal Customer As DataRow)

        InitializeComponent()

        drSaleCustomer = Customer
        iInvoiceAddressID = CType(Customer("InvoiceAddressID"), Integer)
        dtCv2AvsCheck = Common.oWS.Cv2AvsCheckResultList(0, CInt(drSaleCustomer("CustomerID")), 0, cSession.DealerCode).Tables(0)
        btnSave.Visible = False

    End Sub

    Private Sub frmCv2AvsCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = TranslateText(GetResourceString("frmCv2Avs_Text"))

        LoadLookUps()

        SetPreResultDetails()

        ' The full-reference button appears only when system setting 106 exists and is true and
        ' the employee passes permission 1117; a missing table or row leaves it hidden.
        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) AndAlso EmployeeAccessPermited(1117, False) Then
            btnViewFullRef.Visible = True
        Else
            btnViewFullRef.Visible = False
        End If

        ' Runs last so that the payment-integration lock overrides the enabled state set by the
        ' earlier steps.
        SetControlsIfPaymentIntegrationOn()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' The stale-data check only applies when a sale form owns this form, and only to rows
            ' already saved (Modified or Unchanged); a newly added sale row skips it.
            If TypeOf CalritroOwner Is frmSaleBase Then
                Dim drSaleOrder As DataRow = dtSaleOrder.Rows(0)
                If drSaleOrder.RowState = DataRowState.Modified Or drSaleOrder.RowState = DataRowState.Unchanged Then
                    If CheckForConcurrencyIssue(ObjectType.Sale, CInt(drSaleOrder("SaleOrderID")), dtSaleOrder, "SaleOrderRef", "LastUpdated", "SaleOrderID", False) Then
                        ' Flags the owner and closes without writing anything, so the owner can
                        ' deal with the stale data.
                        CType(CalritroOwner, frmSaleBase).ConcurrencyOccured = True
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If
            If FieldValidation() Then

                Dim drCv2AvsCheckCollection() As DataRow
                Dim drCv2AvsCheck As DataRow
                Dim bNew As Boolean

                ' An ID of 0 normally matches no row, so the branch below adds a new row.
                drCv2AvsCheckCollection = dtCv2AvsCheck.Select("Cv2AvsCheckResultID =" & miCv2AvsCheckResultID)

                If Not drCv2AvsCheckCollection Is Nothing AndAlso drCv2AvsCheckCollection.Length > 0 Then
                    bNew = False
                    drCv2AvsCheck = drCv2AvsCheckCollection(0)
                Else
                    bNew = True
                    drCv2AvsCheck = dtCv2AvsCheck.NewRow
                    dtCv2AvsCheck.Rows.Add(drCv2AvsCheck)
                End If

                drCv2AvsCheck("Reference") = txtRefernece.Text.Trim
                drCv2AvsCheck("CustomerID") = miCustomerID
                If txtNumber.Text.Trim.Length > 5 Then
                    drCv2AvsCheck("CardNumber") = txtNumber.Text.Trim.Substring(txtNumber.Text.Trim.Length - 5)
                Else
                    drCv2AvsCheck("CardNumber") = txtNumber.Text.Trim
                End If

                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then

                    If Not txtNumber.Text.StartsWith("*") Then
                        ' if not starting with "*" which means that card number has not been saved in database. Hence replacing with most recent one from textbox
                        strCreditCardNumber = txtNumber.Text.Trim
                    End If
                    ' With setting 106 on, the full number is stored encrypted instead of the last
                    ' five characters, so SetPreResultDetails can decrypt it later.
                    drCv2AvsCheck("CardNumber") = Encrypt(strCreditCardNumber, "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256)
                End If
                drCv2AvsCheck("ValidFrom") = dtpValidFrom.Value
                drCv2AvsCheck("ValidTo") = dtpValidTo.Value
                drCv2AvsCheck("IssueNumber") = txtIssueNo.Text.Trim
                drCv2AvsCheck("SecurityCode") = String.Empty
                drCv2AvsCheck("PostCode") = msPostCode
                ' SelectedValue 0 is the "<<Not Set>>" entry added by LoadCv2AvsCheckResults, and
                ' it is stored as DBNull.
                drCv2AvsCheck("Cv2AvsCheckResultTypeID") = IIf(cboResult.SelectedValue = 0, DBNull.Value, cboResult.SelectedValue)
                If bNew Then drCv2AvsCheck("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drCv2AvsCheck("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' The card type combo's ID 0 entry also maps to DBNull.
                drCv2AvsCheck("CardTypeID") = IIf(cmbCardType.SelectedValue = 0, DBNull.Value, cmbCardType.SelectedValue)

                ' Links the sale order to the check row's current ID, which for a new row is
                ' whatever the table assigns before the server save.
                dtSaleOrder.Rows(0)("Cv2AvsCheckResultID") = drCv2AvsCheck("Cv2AvsCheckResultID")
                dtSaleOrder.Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' In case of MailOrder, selected Address is Invoice Address, so store that
                dtSaleOrder.Rows(0)("InvoiceAddressID") = IIf(iInvoiceAddressID = 0, DBNull.Value, iInvoiceAddressID)

                ' Maps the result type to the sale status: 1 gives Completed, 2 gives Failed, and
                ' null or any other value gives NotCompleted.
                If IIf(IsDBNull(drCv2AvsCheck("Cv2AvsCheckResultTypeID")), 0, drCv2AvsCheck("Cv2AvsCheckResultTypeID")) = 1 Then
                    dtSaleOrder.Rows(0)("Cv2AvsApprovedID") = SaleOrderCommonStatus.Completed
                ElseIf IIf(IsDBNull(drCv2AvsCheck("Cv2AvsCheckResultTypeID")), 0, drCv2AvsCheck("Cv2AvsCheckResultTypeID")) = 2 Then
                    dtSaleOrder.Rows(0)("Cv2AvsApprovedID") = SaleOrderCommonStatus.Failed
                Else
                    dtSaleOrder.Rows(0)("Cv2AvsApprovedID") = SaleOrderCommonStatus.NotCompleted
                End If

                ' The completed flag is read from the combo, not from the row, and is 1 only for
                ' result type 1.
                If cboResult.SelectedValue = 1 Then
                    dtSaleOrder.Rows(0)("IsCv2AvsCheckCompleted") = 1
                Else
                    dtSaleOrder.Rows(0)("IsCv2AvsCheckCompleted") = 0
                End If

                Dim dsSave As New DataSet
                ' Only changed rows are merged, so an unchanged sale or check table adds nothing
                ' to the save set.
                If Not dtSaleOrder.GetChanges Is Nothing Then dsSave.Merge(dtSaleOrder.GetChanges)
                If Not dtCv2AvsCheck.GetChanges Is Nothing Then dsSave.Merge(dtCv2AvsCheck.GetChanges)

                If Not dsSave Is Nothing Then

                    Dim iSaleOrderID As Integer = CInt(dtSaleOrder.Rows(0)("SaleOrderID"))
                    Common.oWS.SaleOrderSave(dsSave, cSession.LogedInSiteID, False, cSession.DealerCode)

                    ' Reloading gives server-side IDs and timestamps; both fields then point at
                    ' the new tables, and the owner receives them too.
                    Dim dsData As DataSet = Common.oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)

                    dtSaleOrder = dsData.Tables("tblSaleOrder")
                    dtCv2AvsCheck = dsData.Tables("tblCv2AvsCheckResult")

                    If bNew Then

                        ' Only a new check needs linking to the address; an existing check is
                        ' already referenced by the address row.
                        If Not drCustomerAddress Is Nothing AndAlso drCustomerAddress.Length > 0 Then
                        Dim dsAddress As New DataSet
                        drCustomerAddress(0)("Cv2AvsCheckResultID") = dtSaleOrder.Rows(0)("Cv2AvsCheckResultID")
                        drCustomerAddress(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        dsAddress.Merge(drCustomerAddress)
                        If Not dsAddress.GetChanges() Is Nothing Then
                            ' The address changes are sent under the table name tblAddress rather
                            ' than the lookup's tblAddressByObjectType.
                            dsAddress.Tables("tblAddressByObjectType").TableName = "tblAddress"
                            Common.oWS.AddressSaveWithOut(dsAddress.GetChanges(), cSession.DealerCode)
                        End If
                        End If

                        ' Keeps the server-assigned ID, so a later save on this form finds the row
                        ' instead of adding another.
                        miCv2AvsCheckResultID = CInt(dtSaleOrder.Rows(0)("Cv2AvsCheckResultID"))
                    End If

                    ' Fulfillment owners are handled first; any other owner is cast to
                    ' frmSaleBase.
                    If TypeOf CalritroOwner Is frmSaleFulfillment Then
                        CType(CalritroOwner, frmSaleFulfillment).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                    Else
                        CType(CalritroOwner, frmSaleBase).RefreshAfterCv2AvsCheck(dtSaleOrder, dtCv2AvsCheck)
                    End If
                End If

                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnViewFullRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFullRef.Click
        Try
            txtNumber.Text = strCreditCardNumber
            ' Each reveal is logged with the customer and the encrypted number under the
            ' "Cv2AvsCheck" label.
            Common.oWS.SaveCardNumberAccessLog(-1, miCustomerID, Encrypt(strCreditCardNumber, "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256), "Cv2AvsCheck", cSession.LogedInEmployeeID, cSession.DealerCode)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnAllowEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEdit.Click

        Try

            ' Unlocking requires edit right 1145; it reverses SetControlsIfPaymentIntegrationOn.
            If (frmUserRightsValidate.VerifyUserRight(1145, UserRightType.Edit, cSession.LogedInEmployeeID, True)) Then

                txtNumber.ReadOnly = False
                cmbCardType.Enabled = True
                dtpValidFrom.Enabled = True
                dtpValidTo.Enabled = True
                txtIssueNo.ReadOnly = False
                txtSecurityCode.ReadOnly = False
                cboResult.Enabled = True
                txtRefernece.ReadOnly = False
                btnViewFullRef.Enabled = True
                ' The button disables itself, so unlocking is done once per form instance.
                btnAllowEdit.Enabled = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    Private Sub SetLookUp()

        Try

            Dim dsReferenceData As DataSet = Common.oWS.Cv2AvsCheckResultTypeList(cSession.DealerCode)
            With Me.cboResult
                .DataSource = dsReferenceData.Tables("tblCv2AvsCheckResultType").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "Cv2AvsCheckResultTypeID"
            End With

            miSaleChannelID = SaleOrderChannel.Retail
            Dim dsLookUp As DataSet = (Common.oWS.ChannelCountryCardTypeList(cSession.LogedInCountryID, miSaleChannelID, cSession.DealerCode))
            Dim drCardTypeNew As DataRow = dsLookUp.Tables("tblCardType").NewRow()
            dsLookUp.Tables("tblCardType").Rows.InsertAt(drCardTypeNew, 0)
            drCardTypeNew("CardTypeID") = 0
            drCardTypeNew("Name") = "Other"
            With Me.cmbCardType
                .DataSource = dsLookUp.Tables("tblCardType").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "CardTypeID"
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetPreResultDetails()

        Try
            Dim drCv2AvsCheckCollection() As DataRow
            Dim strCardNumber As String
            Dim dtCustomerAddress As DataTable

            If Not dsLoookUp Is Nothing Then
                If Not dsLoookUp.Tables("tblAddressbyObjectType") Is Nothing Then
                    dtCustomerAddress = dsLoookUp.Tables("tblAddressbyObjectType").Copy()
                    ' The table is a copy, so changes to these rows affect the lookup set only
                    ' through the explicit address save in btnSave_Click.
                    drCustomerAddress = dtCustomerAddress.Select("AddressId =" & iInvoiceAddressID)
                    ' If the invoice address is not among the customer's addresses, the form stays
                    ' blank and saving is blocked.
                    If drCustomerAddress.Length = 0 Then
                        btnSave.Enabled = False
                        Exit Sub
                    End If
                    ' A null link means no earlier check, so the ID becomes 0.
                    miCv2AvsCheckResultID = CInt(IIf(IsDBNull(drCustomerAddress(0)("Cv2AvsCheckResultID")), 0, drCustomerAddress(0)("Cv2AvsCheckResultID")))
                    lblAddress.Text = CStr(drCustomerAddress(0)("DisplayAddress"))
                    msPostCode = CStr(drCustomerAddress(0)("PostCode"))

                    ' Dates default to today and are overwritten only when an existing check row
                    ' is found.
                    dtpValidFrom.Value = Now.Date
                    dtpValidTo.Value = Now.Date
                    strCardNumber = ""

                    If miCv2AvsCheckResultID = 0 Then
                        'Do nothing 
                    Else
                        drCv2AvsCheckCollection = dtCv2AvsCheck.Select("Cv2AvsCheckResultID =" & miCv2AvsCheckResultID)
                    End If


                    If Not drCv2AvsCheckCollection Is Nothing AndAlso drCv2AvsCheckCollection.Length > 0 Then

                        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then

                            ' The stored value may be plain text, such as the last five digits
                            ' saved while setting 106 was off, so a failed decryption falls back
                            ' to the raw stored text.
                            Try
                                'Attempting decryption
                                strCardNumber = Decrypt(drCv2AvsCheckCollection(0)("CardNumber").ToString, "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256)
                            Catch
                                strCardNumber = drCv2AvsCheckCollection(0)("CardNumber").ToString
                            End Try

                        Else

                            Try
                                'Attempting decryption
                                strCardNumber = Decrypt(drCv2AvsCheckCollection(0)("CardNumber").ToString, "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256)
                            Catch
                                strCardNumber = drCv2AvsCheckCollection(0)("CardNumber").ToString
                            End Try

                        End If

                        ' The unmasked value is kept here, so Save can reuse it when the box still
                        ' shows the masked text.
                        strCreditCardNumber = strCardNumber

                        ' Longer numbers show eleven stars plus the last five characters; shorter
                        ' ones are padded to 16 characters, e.g. "12345" becomes eleven stars plus
                        ' "12345", and "1234" becomes twelve stars plus "1234".
                        If strCardNumber.Length > 5 Then
                            txtNumber.Text = "***********" & strCardNumber.Substring(strCardNumber.Length - 5)
                        Else
                            Dim iPadLength As Integer = 16 - strCardNumber.Trim.Length
                            Dim patternString As String = ""
                            For i As Integer = 0 To iPadLength - 1
                                patternString = patternString & "*"
                            Next
                            txtNumber.Text = patternString & strCardNumber
                        End If

                        dtpValidFrom.Value = CDate(drCv2AvsCheckCollection(0)("ValidFrom"))
                        dtpValidTo.Value = CDate(drCv2AvsCheckCollection(0)("ValidTo"))
                        txtIssueNo.Text = CStr(drCv2AvsCheckCollection(0)("IssueNumber"))
                        txtSecurityCode.Text = CStr(drCv2AvsCheckCollection(0)("SecurityCode"))
                        cboResult.SelectedValue = IIf(IsDBNull(drCv2AvsCheckCollection(0)("Cv2AvsCheckResultTypeID")), 0, drCv2AvsCheckCollection(0)("Cv2AvsCheckResultTypeID"))
                        txtRefernece.Text = CStr(drCv2AvsCheckCollection(0)("Reference"))
                        cmbCardType.SelectedValue = IIf(IsDBNull(drCv2AvsCheckCollection(0)("CardTypeID")), 0, drCv2AvsCheckCollection(0)("CardTypeID"))

                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetControlsIfPaymentIntegrationOn()

        ' A null company setting counts as off.
        bUsePaymentIntegration = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("UsePaymentIntegration")), False, cSession.CompanyData.Tables(0).Rows(0)("UsePaymentIntegration"))

        If (bUsePaymentIntegration) Then

            ' Every check field and the full-reference button are locked; btnAllowEdit is the only
            ' way to unlock them.
            txtNumber.ReadOnly = True
            cmbCardType.Enabled = False
            dtpValidFrom.Enabled = False
            dtpValidTo.Enabled = False
            txtIssueNo.ReadOnly = True
            txtSecurityCode.ReadOnly = True
            cboResult.Enabled = False
            txtRefernece.ReadOnly = True
            btnViewFullRef.Enabled = False
            btnAllowEdit.Visible = True
        End If

    End Sub

    Private Sub LoadLookUps()
        Try
            Dim dtCustomerAddress As DataTable


            ' Fills the result combo before the card types; any failure here is rethrown, so it
            ' escapes the Load handler.
            LoadCv2AvsCheckResults()

            miSaleChannelID = SaleOrderChannel.Retail
            ' Sets the customer ID used by the lookup call and later by Save and the access log.
            miCustomerID = CInt(drSaleCustomer("CustomerID"))
            dsLoookUp = Common.oWS.GetCv2AvsCheckLookUp(cSession.LogedInCountryID, miSaleChannelID, miCustomerID, cSession.DealerCode)

            If Not dsLoookUp Is Nothing Then
                If Not dsLoookUp.Tables("tblCardType") Is Nothing Then
                    Dim drNew As DataRow
                    ' Binds a copy with an ID 0 "<<Not Set>>" row at the top, so SelectedValue 0
                    ' is that entry, and Save stores it as DBNull.
                    dtCustomerAddress = dsLoookUp.Tables("tblCardType").Copy
                    drNew = dtCustomerAddress.NewRow
                    With drNew
                        .BeginEdit()
                        .Item("CardTypeID") = 0
                        .Item("Name") = TranslateText("<<Not Set>>")
                        .EndEdit()
                    End With
                    dtCustomerAddress.Rows.InsertAt(drNew, 0)

                    With cmbCardType
                        .DataSource = dtCustomerAddress
                        .DisplayMember = "Name"
                        .ValueMember = "CardTypeID"
                    End With
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the result combo from cached reference data, with a "&lt;&lt;Not Set&gt;&gt;" entry
    ''' of ID 0 placed first.
    ''' </summary>
    Private Sub LoadCv2AvsCheckResults()
        Try
            Dim ResultReferences() As wsReference.ReferenceData
            Dim ResultList As List(Of wsReference.ReferenceData)
            Dim NotSet As wsReference.ReferenceData

            Dim DataTypeDetails() As wsReference.ReferenceDataType = {wsReference.ReferenceDataType.Cv2AvsCheckResultType}
            ' Loads the result types into the session cache, which TryGetValue reads next; if the
            ' key is missing, ResultList stays Nothing.
            Common.GetReferenceData(DataTypeDetails)

            ResultList = Nothing
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.Cv2AvsCheckResultType, ResultList)

            ' ReDim takes an upper bound, so a list of 3 gives 4 slots: index 0 for "<<Not Set>>"
            ' and 1 to 3 for the copied items; a missing list gives one slot.
            ReDim ResultReferences(CheckNullAndReturnArraySize(ResultList))

            NotSet = New wsReference.ReferenceData With {.ID = 0, .Name = TranslateText("<<Not Set>>"), .DataType = wsReference.ReferenceDataType.Cv2AvsCheckResultType}
            If Not ResultList Is Nothing Then
                ResultList.CopyTo(0, ResultReferences, 1, ResultList.Count)
            End If
            ResultReferences.SetValue(NotSet, 0)
            cboResult.DataSource = ResultReferences
            cboResult.DisplayMember = "Name"
            cboResult.ValueMember = "ID"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function ListCustomerAddress(ByVal iCustomerID As Object) As DataTable

        Try
            ListCustomerAddress = Common.oWS.CustomerAddressList(CInt(iCustomerID), cSession.DealerCode).Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Only the reference is required; the message joins the common "unavailable" text with the
    ''' reference label.
    ''' </summary>
    Private Function FieldValidation() As Boolean
        Dim sErrDesc As String = ""

        If txtRefernece.Text.Trim = "" Then sErrDesc = GetResourceString("Unavailable_Common_Msg") & " " & lblReference.Text

        If Not (sErrDesc.Trim = "") Then
            MsgBox(sErrDesc, MsgBoxStyle.Information, "calritro connect")
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Returns the list count, or 0 for Nothing, and is used as the upper bound in
    ''' LoadCv2AvsCheckResults.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of wsReference.ReferenceData)) As Integer
        Try
            Return If(value Is Nothing, 0, value.Count)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

End Class
