' Exposes the wizard's inputs as typed properties, so other code can read and fill the form
' without touching its controls. Most properties map straight onto a text box, check box, date
' picker or combo box on one of three wizard pages. A few keep their value in form fields instead,
' and two hold whole result collections from the network integration service. Combo-backed IDs are
' converted to Int32 on each read. Before the combo is bound or with nothing selected, page 1
' reads fail while page 2 and 3 reads yield 0. Setters write into the controls at once, so the
' controls' change events can fire during a set.
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region "Areas"


    ''' <summary>
    ''' Kept in a form field rather than a control, so setting it changes nothing on screen;
    ''' ServiceProviderID and ConnectionType below follow the same pattern.
    ''' </summary>
    Public Property NetworkID() As Int32
        Get
            Return iNetworkID
        End Get
        Set(ByVal value As Int32)
            iNetworkID = value
        End Set
    End Property

    Public Property ServiceProviderID() As Int32
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Int32)
            iServiceProviderID = value
        End Set
    End Property

    Public Property ConnectionType() As Int32
        Get
            Return iConnectionType
        End Get
        Set(ByVal value As Int32)
            iConnectionType = value
        End Set
    End Property

    Public Property ScanSerialNo() As String
        Get
            ' Reads the text box as it stands, with no trimming, so leading or trailing spaces
            ' from a scanner reach the caller unchanged.
            Return txtScanSerial.Text
        End Get
        Set(ByVal value As String)
            txtScanSerial.Text = value
        End Set
    End Property

    Public Property ScanProductCode() As String
        Get
            Return txtSacnProductCode.Text
        End Get
        Set(ByVal value As String)
            txtSacnProductCode.Text = value
        End Set
    End Property

#End Region

#Region "Page 1"


    Public Property SelectedTariffID() As Integer
        Get
            ' SelectedValue is turned to text and then parsed, so a value of 42 reads as 42. With
            ' nothing selected, the ToString call on Nothing fails, and a non-numeric value throws
            ' FormatException.
            Return Convert.ToInt32(cmbTariffSearch.SelectedValue.ToString)
        End Get
        Set(ByVal value As Integer)
            ' Lets the bound combo pick the item whose value matches. This depends on the combo
            ' being data-bound with a ValueMember.
            cmbTariffSearch.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedTariff() As String
        Get
            ' Returns the combo's display text, which is whatever the user typed when the box is
            ' edited rather than picked.
            Return cmbTariffSearch.Text
        End Get
    End Property

    Public Property SelectedDeviceID() As Int32
        Get
            ' Same parse-through-ToString pattern as SelectedTariffID, with the same failure when
            ' no device is selected.
            Return Convert.ToInt32(cmbPhoneSearch.SelectedValue.ToString)
        End Get
        Set(ByVal value As Int32)
            cmbPhoneSearch.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedDevice() As String
        Get
            Return cmbPhoneSearch.Text
        End Get
    End Property

    Public Property SelectedSIMID() As Int32
        Get
            ' Same pattern again, so reading the SIM ID needs a selected item in cmbSIM.
            Return Convert.ToInt32(cmbSIM.SelectedValue.ToString)
        End Get
        Set(ByVal value As Int32)
            cmbSIM.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedSIM() As String
        Get
            Return cmbSIM.Text
        End Get
    End Property

    Public Property SelectedDeviceInformation() As String
        Get
            ' Stored in strIMEI, not in a visible control, so it only changes when code sets it.
            Return strIMEI
        End Get
        Set(ByVal value As String)
            strIMEI = value
        End Set
    End Property

    Public Property SelectedSIMInformation() As String
        Get
            ' Stored in strSerialNo; like SelectedDeviceInformation, it never reflects anything
            ' the user types.
            Return strSerialNo
        End Get
        Set(ByVal value As String)
            strSerialNo = value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return txtPhoneNo.Text
        End Get
        Set(ByVal value As String)
            txtPhoneNo.Text = value
        End Set
    End Property

    Public Property ReEnterPhoneNumber() As String
        Get
            ' The two phone number boxes are returned exactly as typed, so any comparison between
            ' them is left to the caller.
            Return txtRePhoneNo.Text
        End Get
        Set(ByVal value As String)
            txtRePhoneNo.Text = value
        End Set
    End Property

    Public Property RegisterConnectionAutomatically() As Boolean
        Get
            Return chkRegisterConAuto.Checked
        End Get
        Set(ByVal value As Boolean)
            chkRegisterConAuto.Checked = value
        End Set
    End Property

    Public Property OverrideHTRestrictions() As Boolean
        Get
            Return chkOverrideHTRestrictions.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOverrideHTRestrictions.Checked = value
        End Set
    End Property

    Public Property PaybyInvoice() As Boolean
        Get
            ' Index 1 of cmbPaymentBy stands for invoice and index 0 for direct debit. IIf yields
            ' an Object that is converted back to Boolean. With no item chosen (index -1), both
            ' this and PaybyDirectDebit return False.
            Return IIf(cmbPaymentBy.SelectedIndex = 1, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' Setting False does not clear the choice; it selects index 0, so the two payment
            ' properties stay opposite once either has been set.
            If value = True Then
                cmbPaymentBy.SelectedIndex = 1
            Else
                cmbPaymentBy.SelectedIndex = 0

            End If

        End Set
    End Property

    Public Property PaybyDirectDebit() As Boolean
        Get
            Return IIf(cmbPaymentBy.SelectedIndex = 0, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' Mirror of PaybyInvoice: writing False here selects index 1, the same as writing True
            ' to PaybyInvoice.
            If value = True Then
                cmbPaymentBy.SelectedIndex = 0
            Else
                cmbPaymentBy.SelectedIndex = 1
            End If

        End Set
    End Property


    Public Property NumberOfConnectionsRequired() As Integer
        Get
            ' Parses the text box on every read, so "3" gives 3. An empty or non-numeric box
            ' throws FormatException, so the text needs checking before it is read.
            Return Convert.ToInt32(txtNumberOfConnectionsRequired.Text.ToString)
        End Get
        Set(ByVal value As Integer)
            ' Writes the number back as text, so a set followed by a get returns the same integer.
            txtNumberOfConnectionsRequired.Text = value.ToString
        End Set
    End Property

    Public Property SelectedCreditStatusID() As Int32
        Get
            ' Same ToString-then-parse pattern as the other page 1 IDs, so a credit status must be
            ' selected before this is read.
            Return Convert.ToInt32(cmbCreditStatus.SelectedValue.ToString)
        End Get
        Set(ByVal value As Int32)
            cmbCreditStatus.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedCreditStatus() As String
        Get
            Return cmbCreditStatus.Text
        End Get
    End Property

    Public Property CreditLimit() As Decimal
        Get
            Dim decMaxMRCTemp As Decimal
            Return decMaxMRCTemp
        End Get
        Set(ByVal value As Decimal)
        End Set
    End Property

    Public Property Maxhandset() As Int32
        Get
            Return 0
        End Get
        Set(ByVal value As Int32)
            Dim disp As Object
            disp = value.ToString

        End Set
    End Property
    Public Property DepositAmount() As Decimal
        Get
            ' The deposit lives only in the label text. The setter writes value.ToString and the
            ' getter parses it back under the same current culture, so 12.50 round-trips as 12.50.
            ' Any text that other code puts in the label must also parse as a decimal, or this
            ' read throws.
            Return Convert.ToDecimal(lblDeposit.Text.ToString)
        End Get
        Set(ByVal value As Decimal)
            lblDeposit.Text = value.ToString
        End Set
    End Property


    Public Property RoamingAuthorized() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            Dim bool As Boolean
            bool = value
        End Set
    End Property
    Public Property DepositReference() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            Dim str As Object
            str = value
        End Set
    End Property

    Public Property ReasonText() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            Dim str As Object
            str = value
        End Set
    End Property

    Public Property CreditReference() As String
        Get
            ' Unlike DepositReference above, this reference is backed by a real text box, so it
            ' holds what the user types.
            Return txtCreditReference.Text
        End Get
        Set(ByVal value As String)
            txtCreditReference.Text = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return txtNotes.Text
        End Get
        Set(ByVal value As String)
            txtNotes.Text = value
        End Set
    End Property

    Public Property MaxMRC() As Decimal
        Get
            ' Text becomes Decimal through Visual Basic's implicit conversion, so "25.5" reads as
            ' 25.5, while non-numeric text raises InvalidCastException.
            Return txtMaxMRC.Text
        End Get
        Set(ByVal value As Decimal)
            ' The Decimal is converted implicitly to text for the box, so the next read parses
            ' that text again.
            txtMaxMRC.Text = value
        End Set
    End Property

#End Region

#Region "Page 2"


    Public Property SelectedAddressID() As Int32
        Get
            ' Unlike page 1, SelectedValue is passed to Convert.ToInt32 without ToString, so an
            ' empty selection (Nothing) reads as 0 instead of throwing.
            Return Convert.ToInt32(cmbMultipleAddress.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmbMultipleAddress.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedAddress() As String
        Get
            Return cmbMultipleAddress.SelectedText
        End Get
    End Property

    Public Property ShowPrevious() As Boolean
        Get
            Return chkProofShowPrevious.Checked
        End Get
        Set(ByVal value As Boolean)
            chkProofShowPrevious.Checked = value
        End Set
    End Property

    Public Property ProofNameFilter() As String
        Get
            Return txtProofNameFilter.Text
        End Get
        Set(ByVal value As String)
            txtProofNameFilter.Text = value
        End Set
    End Property

    Public Property SelectedProofCategoryFilterId() As Int32
        Get
            ' Same Nothing-to-0 behaviour as SelectedAddressID, so 0 can mean no filter chosen.
            Return Convert.ToInt32(cmbProofCategoryFilter.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmbProofCategoryFilter.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedProofCategoryFilter() As String
        Get
            Return cmbProofCategoryFilter.SelectedText
        End Get
    End Property

    Public Property SelectedProofTypeId() As Int32
        Get
            ' Reads 0 when no proof type is selected; callers cannot tell that apart from a real
            ' ID of 0.
            Return Convert.ToInt32(cmbProofType.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmbProofType.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedProofType() As String
        Get
            Return cmbProofType.SelectedText
        End Get
    End Property

    Public Property SelectedProofCategoryId() As Int32
        Get
            ' Same conversion as the other page 2 IDs.
            Return Convert.ToInt32(cmbProofCategory.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmbProofCategory.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedProofCategory() As String
        Get
            Return cmbProofCategory.SelectedText
        End Get
    End Property

    Public Property ProofDescription() As String
        Get
            ' Backed by txtProofName, so the description is whatever name was typed for the proof.
            Return txtProofName.Text
        End Get
        Set(ByVal value As String)
            txtProofName.Text = value
        End Set
    End Property

#End Region

#Region "Page 3"


    Public Property ExistingPortPhoneNo() As String
        Get
            Return txtExistingPortPhoneNo.Text
        End Get
        Set(ByVal value As String)
            txtExistingPortPhoneNo.Text = value
        End Set
    End Property

    Public Property EstimatedActivationDate() As Date
        Get
            ' The picker always holds a date, so this never returns an empty value. Setting a date
            ' outside the picker's MinDate and MaxDate throws ArgumentOutOfRangeException, and the
            ' same holds for every date property on this page.
            Return dtpEstimatedActivationDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEstimatedActivationDate.Value = value
        End Set
    End Property

    Public Property SelectedOtherNetworkId() As Int32
        Get
            ' Converted without ToString like the page 2 IDs, so no selection in cmdOtherNetworks
            ' reads as 0.
            Return Convert.ToInt32(cmdOtherNetworks.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmdOtherNetworks.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedOtherNetwork() As String
        Get
            Return cmdOtherNetworks.SelectedText
        End Get
    End Property

    Public Property SelectedExistingTariffTypeID() As Int32
        Get
            ' No selected tariff type reads as 0 here as well.
            Return Convert.ToInt32(cmbTariffType.SelectedValue)
        End Get
        Set(ByVal value As Int32)
            cmbTariffType.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedExistingTariffType() As String
        Get
            Return cmbTariffType.SelectedText
        End Get
    End Property

    Public Property PACNumber() As String
        Get
            Return txtPACNumber.Text
        End Get
        Set(ByVal value As String)
            txtPACNumber.Text = value
        End Set
    End Property

    Public Property PACExpiryDate() As Date
        Get
            Return dtpPACExpiryDate.Value
        End Get
        Set(ByVal value As Date)
            dtpPACExpiryDate.Value = value
        End Set
    End Property

    Public Property AgreementReferenceNo() As String
        Get
            Return txtAgreementReferenceNo.Text
        End Get
        Set(ByVal value As String)
            txtAgreementReferenceNo.Text = value
        End Set
    End Property

    Public Property AlternativeAgreementReferenceNo() As String
        Get
            Return txtAlternativeAgreementReferenceNo.Text
        End Get
        Set(ByVal value As String)
            txtAlternativeAgreementReferenceNo.Text = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return Me.txtUserName.Text
        End Get
        Set(ByVal value As String)
            Me.txtUserName.Text = value
        End Set
    End Property

    Public Property ConnectionDate() As Date
        Get
            ' Connection, renewal and billing dates are each read straight from their own picker,
            ' and nothing here keeps them in order with one another.
            Return dtpConnectionDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConnectionDate.Value = value
        End Set
    End Property

    Public Property ConnectionRenewalDate() As Date
        Get
            Return dtpConnectionRenewalDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConnectionRenewalDate.Value = value
        End Set
    End Property

    Public Property BillingDate() As Date
        Get
            Return DtpBillingDate.Value
        End Get
        Set(ByVal value As Date)
            DtpBillingDate.Value = value
        End Set
    End Property

    Public Property CompleteNote() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

#End Region

    Public Property AllowViewProofs() As Boolean
        Get
            ' A plain flag field with no control behind it, so setting it alone changes nothing on
            ' screen.
            Return bAllowViewProofs
        End Get
        Set(ByVal value As Boolean)
            bAllowViewProofs = value
        End Set
    End Property


    Public Property IntegResultTariff() As List(Of wsNetworkIntegration.PricePlan)
        Get
            ' Getter and setter hand over the list reference itself, so changes a caller makes to
            ' the list are seen by the form as well.
            Return pubResultTariff
        End Get
        Set(ByVal value As List(Of wsNetworkIntegration.PricePlan))
            pubResultTariff = value
        End Set
    End Property

    Public Property IntegResultService() As Dictionary(Of String, List(Of wsNetworkIntegration.ServiceOption))
        Get
            ' Maps a string key to the list of service options for that key. As with
            ' IntegResultTariff, the dictionary is shared rather than copied.
            Return listDictionaryServiceOption
        End Get
        Set(ByVal value As Dictionary(Of String, List(Of wsNetworkIntegration.ServiceOption)))
            listDictionaryServiceOption = value
        End Set
    End Property

End Class
