' Fills the dealer form's controls from the first row of the first table of mdsDealer, mapping
' each column to a text box, combo box, check box, radio pair, date picker or picture box. Lookup
' IDs of zero mean "not set" and leave the combo as it is, and several DBNull columns fall back to
' defaults. The method also sets form-level state (mbDeleted, mbApproved, mbPrvDealerApproved,
' miContactID, miAddressID) that the rest of the partial class works with. The approval and
' rejection flags decide which labels and reject controls show, and for a rejected dealer a
' user-right check decides whether approval can be changed. It reads mdsSendAddress and
' lookupDataList, so those must be loaded before it runs.
Option Compare Text
Option Explicit On 

Imports Calritro.View.Common.wsUtilityAPI
Imports callarel.wsDealerAPI
Imports callarel.cDealer
Imports callarel.wsCommonAPI
Imports System
Imports System.Data
Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Collections.Generic

Partial Public Class frmDealer
    Inherits frmBase

#Region "Methods"

    Private Sub BindDealerDetails()
        Dim lrowDealer As DataRow
        Try
            ' With no dealer row, nothing is bound and no form state changes, so the controls keep
            ' whatever they held before.
            If mdsDealer.Tables(0).Rows.Count > 0 Then
                lrowDealer = mdsDealer.Tables(0).Rows(0)
                txtReference.Text = lrowDealer("CustomerReference")
                txtAlternateRef.Text = lrowDealer("ExternalReference")

                ' A zero ID is taken to mean no address was chosen, so the combo keeps its current
                ' selection instead of being set to a value with no matching item.
                If lrowDealer("InvoiceAddressID") <> 0 Then
                    cmbInvoiceAddress.SelectedValue = lrowDealer("InvoiceAddressID")
                End If

                If lrowDealer("DeliveryAddressID") <> 0 Then
                    cmbDeliveryAddress.SelectedValue = lrowDealer("DeliveryAddressID")
                End If
                If lrowDealer("AlternativeAddressID") <> 0 Then
                    cmbAlternativeAddress.SelectedValue = lrowDealer("AlternativeAddressID")
                End If
                If lrowDealer("MailingAddressID") <> 0 Then
                    cmbMailingAddress.SelectedValue = lrowDealer("MailingAddressID")
                End If

                txtComment.Text = lrowDealer("Comment")

                ' The deleted flag is kept for the rest of the form, and a deleted dealer's active
                ' box is locked so its state cannot be changed.
                mbDeleted = CBool(lrowDealer("bDeleted"))
                chkActive.Checked = CBool(lrowDealer("bActive"))
                If CBool(lrowDealer("bDeleted")) Then chkActive.Enabled = False

                If lrowDealer("CustomerCategoryID") <> 0 Then
                    cmbDealerCategory.SelectedValue = lrowDealer("CustomerCategoryID")
                End If
                If lrowDealer("SourceID") <> 0 Then
                    cmbSource.SelectedValue = lrowDealer("SourceID")
                End If
                ' A missing introduction date shows today's date in the picker but unchecked, so
                ' it reads as no date; a stored date is shown checked.
                If IsDBNull(lrowDealer("IntroductionDate")) Then
                    dtpIntroductionDate.Value = DateTime.Now
                    dtpIntroductionDate.Checked = False
                Else
                    If IsDBNull(lrowDealer("IntroductionDate")) Then
                        dtpIntroductionDate.Checked = False
                    Else
                        dtpIntroductionDate.Value = lrowDealer("IntroductionDate")
                        dtpIntroductionDate.Checked = True
                    End If

                End If

                If mdsDealer.Tables(0).Rows(0)("PaymentTermID") <> 0 Then
                    cmbCreditTerms.SelectedValue = mdsDealer.Tables(0).Rows(0)("PaymentTermID")
                End If

                If mdsDealer.Tables(0).Rows(0)("CreditCategoryID") <> 0 Then
                    cbCreditCategory.SelectedValue = mdsDealer.Tables(0).Rows(0)("CreditCategoryID")
                End If

                txtOrganisationName.Text = lrowDealer("OrganisationName")
                txtCompanyRegNo.Text = lrowDealer("CompanyRegNo")
                txtCompanyVatNo.Text = lrowDealer("CompanyVATNo")

                ' The logo is stored as raw image bytes and decoded through a MemoryStream; a
                ' DBNull logo leaves the picture box unchanged.
                If Not IsDBNull(lrowDealer("Logo")) Then
                    pbLogo.Image = System.Drawing.Image.FromStream(New MemoryStream(CType(lrowDealer("Logo"), Byte())))
                End If
                cmbTurnover.SelectedValue = lrowDealer("TurnoverID")
                If lrowDealer("EmployeeCountID") <> 0 Then
                    cmbEmployeeCount.SelectedValue = lrowDealer("EmployeeCountID")
                End If

                ' The "#.00" pattern always gives two decimals but drops a zero integer part: 1500
                ' becomes "1500.00" and 0 becomes ".00".
                txtCreditLimit.Text = Format(lrowDealer("CreditLimit"), "#.00")

                If lrowDealer("AccountManagerID") <> 0 Then
                    cmbAccountManager.SelectedValue = lrowDealer("AccountManagerID")
                End If

                txtComunicationType3.Text = lrowDealer("Email")
                txtComunicationType1.Text = lrowDealer("Phone")
                txtWebSite.Text = lrowDealer("WebSite")
                txtUserName.Text = lrowDealer("UserName")
                txtLevel1Password.Text = lrowDealer("Password1")
                txtLevel1Password.Text = lrowDealer("Password2")
                txtCreditRating.Text = lrowDealer("CreditRates")
                chkApproved.Checked = lrowDealer("IsApproved")
                ' The approval state as loaded is kept apart from the check box, which the user
                ' can change afterwards.
                mbPrvDealerApproved = lrowDealer("IsApproved")

                ' An unapproved dealer shows the awaiting label and offers the reject option; an
                ' approved one hides both.
                If Not lrowDealer("IsApproved") Then
                    lblAwaitingApproval.Visible = True
                    mbApproved = False

                    lblReject.Visible = True
                    chkReject.Visible = True
                Else
                    lblAwaitingApproval.Visible = False
                    mbApproved = True
                    Dim approvedEmpID As Integer
                    Dim approvedDate As String
                    ' The approver is the last updating employee and update time when an updating
                    ' employee is recorded, otherwise the creating employee and creation time,
                    ' shown on a 12-hour clock with an AM/PM marker.
                    If Not IsDBNull(lrowDealer("UpdatedEmployeeID")) Then
                        approvedEmpID = lrowDealer("UpdatedEmployeeID")
                        approvedDate = Format(lrowDealer("UpdatedDate"), "dd/MMM/yyyy hh:mm tt")
                    Else
                        approvedEmpID = lrowDealer("CreatedEmployeeID")
                        approvedDate = Format(lrowDealer("CreatedDate"), "dd/MMM/yyyy hh:mm tt")
                    End If

                    ' The employee name comes from the first ReferenceData entry whose ID matches;
                    ' with no match the "Approved By" label is left as it was.
                    Dim appoverName As ReferenceData = lookupDataList.AsParallel().FirstOrDefault(Function(rData As ReferenceData) rData.ReferenceDataID = approvedEmpID)

                    If Not appoverName Is Nothing Then
                        Dim approvedUserName As String = appoverName.Name
                        lblApprovedBy.Text = Calritro.View.Common.mCommon.TranslateText("Approved By", "") & " " & approvedUserName & " " & Calritro.View.Common.mCommon.TranslateText("On", "") & " " & approvedDate
                        lblApprovedBy.Visible = True
                    End If

                    lblReject.Visible = False
                    chkReject.Visible = False
                End If

                ' The deleted label and the delete button both follow bDeleted, so a deleted
                ' record can't be deleted again.
                lblDeleted.Visible = mdsDealer.Tables(0).Rows(0)("bDeleted")
                'Disable the Delete Button for a deleted record, enable it otherwise.
                If mdsDealer.Tables(0).Rows(0)("bDeleted") = True Then
                    btnCusDelete.Enabled = False
                Else
                    btnCusDelete.Enabled = True
                End If


                ' This runs after the approval block, so a rejection overrides it: mbApproved
                ' becomes false and the approver text is replaced by the rejecting user.
                If lrowDealer("bRejected") Then
                    chkReject.Checked = True

                    mbApproved = False
                    Dim appRej As String
                    appRej = lrowDealer("ApprovedUser").ToString()

                    lblApprovedBy.Text = Calritro.View.Common.mCommon.TranslateText("Rejected By", "") & " " & appRej
                    lblApprovedBy.Visible = True

                    lblAwaitingApproval.Visible = False
                    lblReject.Enabled = False
                    chkReject.Enabled = False
                    ' The approve box stays usable on a rejected dealer only when the logged-in
                    ' employee holds Dealer operation 4, letting such users re-approve.
                    If Calritro.View.Common.frmUserRightsValidate.VerifyUserRight(eFunctionBasedOperationSecurityParameters.Dealer, 4, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then
                        chkApproved.Enabled = True
                    Else
                        chkApproved.Enabled = False
                    End If
                End If
                chkLevel1Pasword.Checked = lrowDealer("IsLevelOneApproved")
                chkLevel2Pasword.Checked = lrowDealer("IsLevelTwoApproved")

                If lrowDealer("SendMethod") <> 0 Then
                    cmbSendMethod.SelectedValue = lrowDealer("SendMethod")
                End If

                If lrowDealer("SendFormat") <> 0 Then
                    cmbSendFormat.SelectedValue = lrowDealer("SendFormat")
                End If

                If lrowDealer("ReceiveMethod") <> 0 Then
                    cmbReceiveMethod.SelectedValue = lrowDealer("ReceiveMethod")
                End If

                If lrowDealer("ReceiveFormat") <> 0 Then
                    cmbReceiveFormat.SelectedValue = lrowDealer("ReceiveFormat")
                End If

                ' IIf maps DBNull to 0, which compares as False, so a dealer with no stored flag
                ' is shown as a normal dealer.
                If IIf(IsDBNull(lrowDealer("bSpecialDealer")), 0, lrowDealer("bSpecialDealer")) = True Then
                    rdoSpecialDealer.Checked = True
                    RdoNormalDealer.Checked = False
                ElseIf IIf(IsDBNull(lrowDealer("bSpecialDealer")), 0, lrowDealer("bSpecialDealer")) = False Then
                    RdoNormalDealer.Checked = True
                    rdoSpecialDealer.Checked = False
                End If

                txtCreditLimit.Text = Format(lrowDealer("CreditLimit"), "#.00")
                txtUserName.Text = lrowDealer("UserName")
                txtLevel1Password.Text = lrowDealer("Password1")
                txtLevel2Password.Text = lrowDealer("Password2")
                txtCreditRating.Text = lrowDealer("CreditRates")
                If lrowDealer("OrderConfirmationEmailID") <> 0 Then
                    cmbOrderConfirmEmail.SelectedValue = lrowDealer("OrderConfirmationEmailID")
                End If
                If lrowDealer("DispatchConfirmationEmailID") <> 0 Then
                    cmbDispatchConfirmEmail.SelectedValue = lrowDealer("DispatchConfirmationEmailID")
                End If

                ' Contact and address IDs are kept in fields for later use by the form, with
                ' DBNull stored as 0.
                If IsDBNull(lrowDealer("ContactID")) Then
                    miContactID = 0
                Else
                    miContactID = lrowDealer("ContactID")
                End If
                If IsDBNull(lrowDealer("AddressID")) Then
                    miAddressID = 0
                Else
                    miAddressID = lrowDealer("AddressID")
                End If

                If lrowDealer("SelfBillingPeriodID") <> 0 Then
                    cmbSelfBillPolicy.SelectedValue = lrowDealer("SelfBillingPeriodID")
                End If
                ' When the saved send address is not one of the combo's items (FindStringExact
                ' returns -1), a row with ContactCommunicationID 0 is inserted at the top of
                ' mdsSendAddress's table and index 0 is selected, so the stored value still shows.
                If lrowDealer("SendAddress").ToString() <> "" Then
                    txtSendAddress.Text = lrowDealer("SendAddress").ToString()
                    If txtSendAddress.FindStringExact(lrowDealer("SendAddress").ToString()) = -1 Then
                        Dim lsendAddress As DataRow

                        lsendAddress = mdsSendAddress.Tables(0).NewRow
                        lsendAddress("ContactCommunicationID") = 0
                        lsendAddress("CommunicationData") = lrowDealer("SendAddress").ToString()
                        mdsSendAddress.Tables(0).Rows.InsertAt(lsendAddress, 0)
                        txtSendAddress.SelectedIndex = 0
                    End If
                End If

                ' The connection details are filled only for a dealer with this flag set;
                ' otherwise they are cleared so values from a previously shown dealer do not
                ' remain.
                If IIf(IsDBNull(lrowDealer("bSalestarDealer")), 0, lrowDealer("bSalestarDealer")) = True Then
                    chkSalestarDealer.Checked = True
                    txtServerURL.Text = lrowDealer("ServerURL")
                    txtDealerCode.Text = lrowDealer("DealerCode")
                    txtLoginName.Text = lrowDealer("LoginName")
                    txtPassword.Text = lrowDealer("Password")
                Else
                    txtServerURL.Text = ""
                    txtDealerCode.Text = ""
                    txtLoginName.Text = ""
                    txtPassword.Text = ""
                End If

                ' A missing merge flag reads as unchecked.
                chkMergeInvoices.Checked = IIf(IsDBNull(lrowDealer("bMergeInvoices")), False, lrowDealer("bMergeInvoices"))

                ' A missing currency falls back to the base currency in miBaseCurrency, and a
                ' missing tax group selects value 0.
                cmbCurrency.SelectedValue = IIf(IsDBNull(lrowDealer("CurrencyID")), miBaseCurrency, lrowDealer("CurrencyID"))
                cmbVAT.SelectedValue = IIf(IsDBNull(lrowDealer("TaxGroupID")), 0, lrowDealer("TaxGroupID"))

                ' A missing net flag is treated as False, so the dealer is shown as gross.
                If IIf(IsDBNull(lrowDealer("bNetDealer")), False, lrowDealer("bNetDealer")) = False Then
                    rdoGross.Checked = True
                    rdoNet.Checked = False
                ElseIf IIf(IsDBNull(lrowDealer("bNetDealer")), False, lrowDealer("bNetDealer")) = True Then
                    rdoGross.Checked = False
                    rdoNet.Checked = True
                End If
            End If


        Catch Ex As Exception
            ' Any failure stops binding at that column and shows its message; controls set before
            ' it keep their new values.
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
