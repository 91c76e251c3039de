' Builds one dealer save from the form: the dealer row is filled from the controls, then the
' primary contact, the dealer customer-type row and the dealer network rows are prepared, unless
' the save was triggered by the stop button. The changed rows of several module-level datasets are
' merged into one DataSet and sent in a single CustomerSavewithTransection call. The returned
' tables then refresh the address and contact caches and supply the new dealer ID. After that the
' form queues an approval email when needed, reloads, and hands the refreshed customer row to
' whichever form opened this one. Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsExternalUtilityServiceAPI

Partial Public Class frmDealer
    Inherits frmBase
#Region "Functions"

#Region "Save Dealer"

    ''' <summary>
    ''' isForDelete only chooses the success message; the deleted flag itself comes from mbDeleted.
    ''' The steps must run in order: fill the rows, merge the pending changes, call the service,
    ''' then refresh the local caches from what the service returns.
    ''' </summary>
    Private Sub SaveData(Optional ByVal isForDelete As Boolean = False)

        ' Starts as False, so when neither dealer radio button is checked the dealer is saved as
        ' normal, with PriceTypeID 2.
        Dim bSpecialdealer As Boolean
        Dim drD As DataRow
        ' Holds the DataSet returned by the save service; later steps read its tblCustomer,
        ' tblAddress, tblAddress2 and Contact tables.
        Dim dtD As DataSet
        Dim oCustomerType, xoCustomerType As DataRow
        Dim xDealerNetwork As DataRow
        ' Its credentials are filled in only near the end, just before CustomerList is called.
        Dim authenWs As New ws.cSalestarAuthentication
        Try
            'if the dealer already exists then update its record
            If miDealerID > 0 Then
                ' An existing dealer edits the loaded row in place; a new dealer gets a detached
                ' row that is added to the table only after its fields are set.
                drD = mdsDealer.Tables(0).Rows(0)
            Else
                drD = mdsDealer.Tables(0).NewRow
            End If

            ' For a new dealer this writes 0 or a negative value; the real ID is read back from
            ' the service result after the save.
            drD("CustomerID") = miDealerID
            drD("CustomerReference") = txtReference.Text.Trim
            drD("ExternalReference") = txtAlternateRef.Text.Trim
            ' The four address combos are written only after the advanced tab has loaded them;
            ' otherwise the row keeps its stored address IDs. In these IIf lines, and in the other
            ' combo lines, a selected value of 0 means nothing was chosen and becomes DBNull.
            If bAdvancedTabAddressesLoaded Then
                'Address
                drD("InvoiceAddressID") = IIf(cmbInvoiceAddress.SelectedValue = 0, DBNull.Value, cmbInvoiceAddress.SelectedValue)
                drD("DeliveryAddressID") = IIf(cmbDeliveryAddress.SelectedValue = 0, DBNull.Value, cmbDeliveryAddress.SelectedValue)
                drD("AlternativeAddressID") = IIf(cmbAlternativeAddress.SelectedValue = 0, DBNull.Value, cmbAlternativeAddress.SelectedValue)
                drD("MailingAddressID") = IIf(cmbMailingAddress.SelectedValue = 0, DBNull.Value, cmbMailingAddress.SelectedValue)
            End If
            'Comment
            drD("Comment") = txtComment.Text.Trim
            drD("bActive") = chkActive.Checked
            drD("CustomerCategoryID") = IIf(cmbDealerCategory.SelectedValue = 0, DBNull.Value, cmbDealerCategory.SelectedValue)
            drD("SourceID") = IIf(cmbSource.SelectedValue = 0, DBNull.Value, cmbSource.SelectedValue)
            'IntroductionDate
            drD("IntroductionDate") = IIf(dtpIntroductionDate.Checked, Format(dtpIntroductionDate.Value, "dd/MMM/yyyy"), DBNull.Value)
            'Business Details
            drD("OrganisationName") = txtOrganisationName.Text.Trim
            drD("CompanyRegNo") = txtCompanyRegNo.Text.Trim
            drD("CompanyVATNo") = txtCompanyVatNo.Text.Trim
            ' The If operator is used here rather than IIf, so ConvertImage runs only when the
            ' picture box holds an image.
            drD("Logo") = If(IsNothing(pbLogo.Image), DBNull.Value, BelraTix.Images.ConvertImage(pbLogo.Image))
            drD("TurnoverID") = IIf(cmbTurnover.SelectedValue = 0, DBNull.Value, cmbTurnover.SelectedValue)
            drD("EmployeeCountID") = IIf(cmbEmployeeCount.SelectedValue = 0, DBNull.Value, cmbEmployeeCount.SelectedValue)
            ' Only text that passes IsNumeric is stored, and it is stored as the raw string;
            ' anything else, such as "abc", becomes DBNull.
            drD("CreditLimit") = IIf(IsNumeric(txtCreditLimit.Text), txtCreditLimit.Text, DBNull.Value)
            drD("AccountManagerID") = IIf(cmbAccountManager.SelectedValue = 0, DBNull.Value, cmbAccountManager.SelectedValue)
            ' Email and Phone are taken from communication text boxes 3 and 1 respectively.
            drD("Email") = txtComunicationType3.Text.Trim
            drD("Phone") = txtComunicationType1.Text.Trim
            drD("WebSite") = txtWebSite.Text.Trim

            ' Both the created and the updated employee are set to the logged-in employee on every
            ' save, including saves of an existing dealer.
            drD("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drD("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            'User Details
            drD("UserName") = txtUserName.Text.Trim
            drD("Password1") = txtLevel1Password.Text.Trim
            drD("Password2") = txtLevel2Password.Text.Trim
            drD("CreditRates") = txtCreditRating.Text
            ' The approved and rejected checkboxes are stored as 1 or 0, not as Booleans.
            drD("IsApproved") = IIf(chkApproved.Checked, 1, 0)
            drD("bRejected") = IIf(chkReject.Checked, 1, 0)

            drD("SendMethod") = IIf(cmbSendMethod.SelectedValue = 0, DBNull.Value, cmbSendMethod.SelectedValue)
            drD("SendFormat") = IIf(cmbSendFormat.SelectedValue = 0, DBNull.Value, cmbSendFormat.SelectedValue)
            drD("SendAddress") = txtSendAddress.Text.Trim

            drD("ReceiveMethod") = IIf(cmbReceiveMethod.SelectedValue = 0, DBNull.Value, cmbReceiveMethod.SelectedValue)
            drD("ReceiveFormat") = IIf(cmbReceiveFormat.SelectedValue = 0, DBNull.Value, cmbReceiveFormat.SelectedValue)

            ' The same type value 6 is written to the customer-type rows further down.
            drD("CustomerTypeID") = 6 'always must be a Dealer
            drD("OrderConfirmationEmailID") = IIf(cmbOrderConfirmEmail.SelectedValue = 0, DBNull.Value, cmbOrderConfirmEmail.SelectedValue)
            drD("DispatchConfirmationEmailID") = IIf(cmbDispatchConfirmEmail.SelectedValue = 0, DBNull.Value, cmbDispatchConfirmEmail.SelectedValue)
            drD("SelfBillingPeriodID") = IIf(cmbSelfBillPolicy.SelectedValue = 0, DBNull.Value, cmbSelfBillPolicy.SelectedValue)

            drD("bDeleted") = mbDeleted
            drD("bOnStop") = Onstop


            'Credit Terms
            drD("PaymentTermID") = IIf(IsNothing(cmbCreditTerms.SelectedValue), DBNull.Value, cmbCreditTerms.SelectedValue)
            ' Here index 0 counts as no selection, while the other combos test for a selected
            ' value of 0.
            If cbCreditCategory.SelectedIndex > 0 Then
                drD("CreditCategoryID") = cbCreditCategory.SelectedValue
            Else
                drD("CreditCategoryID") = DBNull.Value
            End If


            'Special Dealer,PriceType is Special
            If rdoSpecialDealer.Checked = True Then
                bSpecialdealer = True
            ElseIf RdoNormalDealer.Checked = True Then
                bSpecialdealer = False
            End If
            drD("bSpecialDealer") = bSpecialdealer


            ' The price type follows the dealer kind: special gives 3 and normal gives 2.
            If bSpecialdealer = True Then
                drD("PriceTypeID") = 3 'Special
            Else
                drD("PriceTypeID") = 2 'Normal
            End If

            'Salestar Dealer General Info
            If chkSalestarDealer.Checked = True Then
                ' When the dealer is not a Salestar dealer, the four connection fields are cleared
                ' to empty strings instead of being kept.
                drD("bSalestarDealer") = chkSalestarDealer.Checked
                drD("ServerURL") = txtServerURL.Text
                drD("DealerCode") = txtDealerCode.Text
                drD("LoginName") = txtLoginName.Text
                drD("Password") = txtPassword.Text
            Else
                drD("bSalestarDealer") = chkSalestarDealer.Checked
                drD("ServerURL") = ""
                drD("DealerCode") = ""
                drD("LoginName") = ""
                drD("Password") = ""
            End If


            ' A new row joins the dealer table only here, so GetChanges later reports it as Added.
            If miDealerID <= 0 Then
                mdsDealer.Tables(0).Rows.Add(drD)
            End If

            ' Stays False (gross) when neither VAT radio button is checked.
            Dim bNet As Boolean
            If rdoGross.Checked Then
                bNet = False
            ElseIf rdoNet.Checked Then
                bNet = True
            End If
            'VAT and Currency.
            drD("TaxGroupID") = IIf(cmbVAT.SelectedValue = 0, DBNull.Value, cmbVAT.SelectedValue)
            ' Currency is tested for Nothing rather than 0, so a selected value of 0 would be
            ' saved as is.
            drD("CurrencyID") = IIf(cmbCurrency.SelectedValue Is Nothing, DBNull.Value, cmbCurrency.SelectedValue)

            drD("bMergeInvoices") = chkMergeInvoices.Checked

            drD("bNetDealer") = bNet

            ' Tab 4 is the communication tab. One of the two routines refreshes the communication
            ' list so that its pending changes are present when mdsContactComunication is merged
            ' into the save set.
            If tcCustomer.SelectedIndex = 4 Then
                'if the communication tab is open then fill Communication data to List
                BindCommunication()
            Else 'other wise fill data From Local DataSet
                SetValuesToCommunicationList()
            End If


            'pupulate Primary Contact with Address.
            'Save master contact
            If TriggeredByStopButton = False Then
                ' A stop-button save skips every contact, customer-type and network step down to
                ' the end of this block; only datasets that already hold changes are sent.
                If mdsOtherContact.Tables.Count > 0 Then
                    If mdsOtherContact.HasChanges Then
                        ' Only the changed rows of the other-contacts table are copied into the
                        ' main contact table, so they travel in the same save.
                        mdsContact.Tables(0).Merge(mdsOtherContact.Tables(0).GetChanges())
                    End If
                End If
                ' When contacts exist but none is flagged primary, the contact in miContactID is
                ' promoted if it is in the table, and otherwise the first row is. For example,
                ' with rows for ContactIDs 5 and 9 and miContactID 9, row 9 becomes the primary
                ' contact.
                If (Not mdsContact Is Nothing) AndAlso (mdsContact.Tables.Count > 0) AndAlso (mdsContact.Tables(0).Rows.Count > 0) AndAlso mdsContact.Tables(0).Select("bPrimaryContact=1").Count = 0 Then
                    If miContactID <> 0 AndAlso (mdsContact.Tables(0).Select("ContactID=" & miContactID).Count > 0) Then
                        mdsContact.Tables(0).Select("ContactID=" & miContactID)(0).Item("bPrimaryContact") = 1
                    Else
                        mdsContact.Tables(0).Rows(0)("bPrimaryContact") = 1
                    End If
                End If

                'Primary Contact
                Dim drPC As DataRow
                Dim iCount As Integer = 0
                ' For a new dealer or an empty contact table, the flagged row is reused or a new
                ' row is added. The Else branch runs only when rows exist, and the step above then
                ' guarantees a flagged row, so rws(0) is present.
                If miDealerID <= 0 OrElse mdsContact.Tables(0).Rows.Count = 0 Then
                    If mdsContact.Tables(0).Select("bPrimaryContact=1").Length > 0 Then
                        Dim rws() As DataRow = mdsContact.Tables(0).Select("bPrimaryContact=1")
                        drPC = rws(0)
                    Else
                        drPC = mdsContact.Tables(0).NewRow
                        mdsContact.Tables(0).Rows.Add(drPC)
                    End If

                Else
                    Dim rws() As DataRow = mdsContact.Tables(0).Select("bPrimaryContact=1")
                    drPC = rws(0)
                    ' When the primary contact has changed, the addresses of the old primary move
                    ' to the new one. For example, address rows with contactid 12 get ContactID
                    ' 15, and miPrimaryContactID becomes 15. The tracked ID is updated only when
                    ' the old primary had addresses.
                    If miPrimaryContactID <> drPC("ContactID") Then
                        If mdsAddress.Tables(0).Select("contactid=" & miPrimaryContactID).Length > 0 Then
                            Dim adrws() As DataRow = mdsAddress.Tables(0).Select("contactid=" & miPrimaryContactID)
                            For si As Integer = 0 To adrws.Length - 1
                                Dim xdr As DataRow = adrws(si)
                                xdr("ContactID") = drPC("ContactID")
                            Next si

                            miPrimaryContactID = drPC("ContactID")

                        End If


                    End If
                End If


                'bind dataset and update table

                drPC("DisplayName") = txtFirstName.Text.Trim & " " & txtLastName.Text.Trim
                drPC("TitleID") = IIf(cmbTitle.SelectedValue = 0, DBNull.Value, cmbTitle.SelectedValue)
                drPC("FirstName") = txtFirstName.Text.Trim
                drPC("LastName") = txtLastName.Text.Trim
                ' A new dealer has no ID yet, so the owner is left null.
                drPC("OwnerID") = IIf(miDealerID <= 0, DBNull.Value, miDealerID)
                ' Forced to True even when an existing flagged row was reused.
                drPC("bPrimaryContact") = True
                ' Tab 2 is the address tab; as with communications, one of the two routines
                ' refreshes the address list before mdsAddress is merged.
                If tcCustomer.SelectedIndex = 2 Then
                    BindAddress() 'update address tab if it not initialize
                Else
                    SetValuesToAddressList()
                End If

                ' Tests for exactly 0, while the other new-dealer checks use <= 0. The new type
                ' row gets no CustomerID because none exists yet.
                If miDealerID = 0 Then


                    'Dealer
                    oCustomerType = mdsType.Tables(0).NewRow
                    oCustomerType("CustomerTypeID") = 6
                    oCustomerType("Value") = 1
                    mdsType.Tables(0).Rows.Add(oCustomerType)

                Else

                    Dim bFound As Boolean = False

                    ' An existing dealer gets a type-6 row with Value 1 only if no such row is
                    ' already present, so repeated saves add no duplicates.
                    For Each xoCustomerType In mdsType.Tables(0).Rows
                        If (xoCustomerType("CustomerTypeID") = 6 And xoCustomerType("Value") = 1) Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = False Then
                        oCustomerType = mdsType.Tables(0).NewRow
                        oCustomerType("CustomerID") = miDealerID
                        oCustomerType("CustomerTypeID") = 6
                        oCustomerType("Value") = 1
                        mdsType.Tables(0).Rows.Add(oCustomerType)
                    End If

                    ' Each network row that is not deleted is stamped with the dealer ID; deleted
                    ' rows are skipped because their fields cannot be read. An AcceleratorID of 0
                    ' becomes null. ConnectionTypeID 3 is stored as type 1 with bPrePay True, so a
                    ' type-3 row is saved as type 1 prepay and a type-2 row keeps type 2 with
                    ' bPrePay False.
                    If mdsDealerNerwork.Tables(0).Rows.Count > 0 Then
                        For Each xDealerNetwork In mdsDealerNerwork.Tables(0).Rows
                            If xDealerNetwork.RowState <> DataRowState.Deleted Then
                                xDealerNetwork.BeginEdit()
                                xDealerNetwork("DealerID") = miDealerID
                                If Not IsDBNull(xDealerNetwork("AcceleratorID")) AndAlso xDealerNetwork("AcceleratorID") = 0 Then
                                    xDealerNetwork("AcceleratorID") = DBNull.Value
                                End If
                                If xDealerNetwork("ConnectionTypeID") = 3 Then
                                    xDealerNetwork("ConnectionTypeID") = 1
                                    xDealerNetwork("bPrePay") = True
                                Else
                                    xDealerNetwork("bPrePay") = False
                                End If
                                xDealerNetwork.EndEdit()
                            End If
                        Next

                    End If


                End If

            End If

            ' Each dataset adds only its changed rows, so the combined set holds just what needs
            ' saving, and all of it goes to the service in one call.
            Dim dsTable As New DataSet
            If Not (mdsDealer.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsDealer.Tables(0).GetChanges())
            End If

            If Not (mdsContact.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsContact.Tables(0).GetChanges())
            End If

            If Not (mdsAddress.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsAddress.Tables(0).GetChanges())
            End If


            If Not (mdsContactComunication.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsContactComunication.Tables(0).GetChanges())
            End If

            If Not (mdsDealerNerwork.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsDealerNerwork.Tables(0).GetChanges())
            End If
            If Not (mdsType.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsType.Tables(0).GetChanges())
            End If

            ' Unlike the others, the employees dataset is merged whole, not through GetChanges; it
            ' is cleared after the save.
            If Not (mdsAllEmployees Is Nothing) Then dsTable.Merge(mdsAllEmployees)
            If Not (mdsAllEmployeeRoles Is Nothing) AndAlso Not (mdsAllEmployeeRoles.GetChanges() Is Nothing) Then dsTable.Merge(mdsAllEmployeeRoles.GetChanges())


            If Not (mdsSharedAccountManager.GetChanges() Is Nothing) Then
                dsTable.Merge(mdsSharedAccountManager.Tables(0).GetChanges())
            End If

            Dim bIsNewDealer As Boolean = False

            ' dtD is used below without a null check whenever this is a new dealer.
            If Not (dsTable Is Nothing) Then dtD = Common.oWS.CustomerSavewithTransection(dsTable, cSession.DealerCode)
            If miDealerID <= 0 Then
                ' The new dealer's ID is read from the first tblCustomer row of the service result
                ' and used by every later step.
                miDealerID = dtD.Tables("tblCustomer").Rows(0)("CustomerID")
                bIsNewDealer = True
            End If

            ' An ID of 0 is sent as -1.
            mdsSharedAccountManager = Common.oWS.ListCustomerSharedAccountManager(IIf(miDealerID = 0, -1, miDealerID), 0, 0, cSession.DealerCode)
            ' The awaiting-approval label stays visible only while the dealer is neither approved
            ' nor rejected.
            If mbApproved OrElse chkReject.Checked Then
                lblAwaitingApproval.Visible = False
            Else
                lblAwaitingApproval.Visible = True
            End If
            ' Stop-button saves also skip the bank details.
            If TriggeredByStopButton = False Then
                Call UpdateBankDetails()
            End If

            'if new note has been added then save it in to history table
            If Note IsNot Nothing Then
                ' A history record is written only when the note has non-blank text.
                If Note.Trim() <> "" Then
                    SaveCustomerHistory(miDealerID)
                End If
            End If
            'reset  Employees and Employees Roles dataset
            If Not (mdsAllEmployees Is Nothing) Then mdsAllEmployees.Clear()
            If Not (mdsAllEmployeeRoles Is Nothing) Then mdsAllEmployeeRoles.Clear()
            mdsOtherCommunication.Clear()
            ' An email is queued only when the dealer changes from not approved to approved, and
            ' only if template 2 exists. Because mbPrvDealerApproved is updated straight after,
            ' saving an already approved dealer again queues nothing. A queue error is shown, but
            ' the rest of the save continues.
            If (mbPrvDealerApproved = False AndAlso drD("IsApproved")) Then
                If mCommon.IsEmailTemplateExists(2, 0, "en", 0) = True Then ' email template for system mails
                    Dim m_EmailQueueService As ExternalUtilityService = Common.oWsExternalUtilityAPI
                    Dim ItemToInsert As New PendingEmail
                    With ItemToInsert
                        .EmailTypeID = 2 ' new Dealer Created Approve mail
                        .OwnerID = DealerID
                        .ProccessingStatusID = 1  ' 1- pending
                        .ApplicationID = 0  '0-appliaction
                        .LangCode = "en"
                    End With
                    Dim ReturnData As BusinessObjectOutOfPendingEmail = m_EmailQueueService.EmailPendingInsert(ItemToInsert, mCommon.Auth_wsExternalUtilityServiceAPI)

                    If ReturnData.IsError = True Then
                        mCommon.MsgBox(ReturnData.ErrorMessage, MsgBoxStyle.Critical, "salestar connect")
                    End If
                End If
            End If
            mbPrvDealerApproved = drD("IsApproved")
            ' Reload runs before the address and contact caches below are refreshed from dtD.
            Call Me.Reload()

            'Update Mds
            'Address
            If (Not (mdsAddressOriginal Is Nothing)) Then
                ' AddressID is made the primary key so that Merge replaces rows with matching keys
                ' instead of appending copies. A new dealer's cache is cleared and refilled from a
                ' renamed copy of tblAddress2. For an existing dealer, rows with temporary
                ' negative IDs are deleted before the server's tblAddress is merged. For example,
                ' local address -1 saved as 204 leaves only row 204.
                If Not (dtD Is Nothing) AndAlso Not (dtD.Tables("tblAddress") Is Nothing) AndAlso (dtD.Tables("tblAddress").Rows.Count > 0) Then
                    Dim colCustomerID(2) As DataColumn
                    Dim colTempCID(2) As DataColumn
                    Dim dtTempTable As New DataTable


                    colCustomerID(0) = mdsAddressOriginal.Tables(0).Columns("AddressID")
                    mdsAddressOriginal.Tables(0).PrimaryKey = colCustomerID

                    If bIsNewDealer = True Then
                        mdsAddressOriginal.Tables("tblAddress").Clear()
                        dtTempTable = dtD.Tables("tblAddress2").Copy
                        dtTempTable.TableName = "tblAddress"
                        colTempCID(0) = dtTempTable.Columns("AddressID")
                        dtTempTable.PrimaryKey = colTempCID
                        mdsAddressOriginal.Tables("tblAddress").Merge(dtTempTable)
                    Else

                        mdsAddressOriginal.Tables(0).TableName = "tblAddress"

                        Dim drcNew As DataRow() = mdsAddressOriginal.Tables("tblAddress").Select("AddressID<0")


                        For Each dr As DataRow In drcNew
                            dr.Delete()
                        Next


                        colTempCID(0) = dtD.Tables("tblAddress").Columns("AddressID")
                        dtD.Tables("tblAddress").PrimaryKey = colTempCID
                        mdsAddressOriginal.Tables("tblAddress").Merge(dtD.Tables("tblAddress"))

                    End If

                End If


                ' The cache becomes the working address set; AcceptChanges marks its rows
                ' unchanged so the next save does not send them again.
                mdsAddress = Nothing

                mdsAddressOriginal.Tables(0).TableName = "tblAddress"

                mdsAddress = mdsAddressOriginal

                mdsAddress.AcceptChanges()

                BindAddress()
            Else
                ' Without a cache, one is built only for a new dealer whose result includes
                ' tblAddress2 rows.
                If bIsNewDealer = True AndAlso Not (dtD Is Nothing) AndAlso Not (dtD.Tables("tblAddress2") Is Nothing) AndAlso (dtD.Tables("tblAddress2").Rows.Count > 0) Then


                    mdsAddressOriginal = New DataSet

                    mdsAddressOriginal.Merge(dtD.Tables("tblAddress2"))

                    mdsAddress = Nothing

                    mdsAddress = mdsAddressOriginal
                    mdsAddress.Tables(0).TableName = "tblAddress"
                    mdsAddress.AcceptChanges()

                    BindAddress()
                End If
            End If
            ' The returned contacts are merged into the contact cache, and rows with temporary
            ' negative IDs are then marked deleted.
            If Not (dtD Is Nothing) AndAlso Not (dtD.Tables("Contact") Is Nothing) AndAlso (dtD.Tables("Contact").Rows.Count > 0) Then

                If mdsContactOriginal Is Nothing Then
                    mdsContactOriginal = New DataSet

                End If

                mdsContactOriginal.Merge(dtD.Tables("Contact"))

                Dim drcNew As DataRow() = mdsContactOriginal.Tables("Contact").Select("ContactID<0")


                For Each dr As DataRow In drcNew
                    dr.Delete()
                Next

            End If
            'update customer dropdown.
            If bNewDealer = True Then
                ' The dealer address and details are reloaded only once after a new dealer is
                ' created, then the flag is cleared.
                LoadDealerAddress()
                BindDealerDetails()
                bNewDealer = False
            End If

            If Not (mdsContactOriginal Is Nothing) AndAlso Not (mdsContactOriginal.Tables(0) Is Nothing) Then
            End If


            If isForDelete Then
                mCommon.MsgBox("Successfully marked the dealer as deleted.", MsgBoxStyle.Information, "salestar connect")
            Else
                mCommon.MsgBox("Successfully saved dealer's information.", MsgBoxStyle.Information, "salestar connect")
            End If


            ' Per-dealer state is reset so that the next edit starts clean.
            bDisplayInactive = False
            miContactIncrement = 0
            mds = Nothing

            ' The shared service gets the session credentials before CustomerList is called with
            ' the saved dealer ID.
            authenWs.UserName = cSession.UserName
            authenWs.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = authenWs
            Dim dsCustomerList As DataSet = Common.oWS.CustomerList(miDealerID, bCheckCreditTerms, cSession.DealerCode)
            ' The first row of the refreshed list goes to the owning form through the property
            ' that matches its type; any other kind of owner gets nothing.
            If TypeOf (SalestarOwner) Is frmSaleBase Then
                CType(SalestarOwner, frmSaleBase).SaleCustomer(True, True, True) = dsCustomerList.Tables(0).Rows(0)
            ElseIf TypeOf (SalestarOwner) Is frmFulfilmentSales Then
                CType(SalestarOwner, frmFulfilmentSales).SaleDealer = dsCustomerList.Tables(0).Rows(0)
            ElseIf TypeOf (SalestarOwner) Is frmContra Then
                CType(SalestarOwner, frmContra).Customer = dsCustomerList.Tables(0).Rows(0)
            ElseIf TypeOf (SalestarOwner) Is frmInvoice Then
                CType(SalestarOwner, frmInvoice).SelectedCustOrDealer = dsCustomerList.Tables(0).Rows(0)
            End If

        Catch ex As Exception
            ' A concurrency failure is recognised only by "concurrency" appearing in the message,
            ' in any case. An exception from a later step, such as Reload or CustomerList, is
            ' reported here too, even though the save call has already returned.
            If ex.Message.ToLower.Contains("concurrency") Then ' concurrency exception
                MessageBox.Show("Concurrency violation was identified while updating. Please reload the dealer details.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try


    End Sub


#End Region

#End Region

End Class
