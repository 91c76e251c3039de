' Prepares the connection wizard form when it loads: session company data, channel data and system
' settings become flags, the lookup combos are filled, and the six wizard tabs are put in order.
' OnLoad drives the whole sequence. It calls LoadAllLookups, then
' LoadProofCategoryAndProofFieldData, then PopulateProofCategory, which reuses the category data
' set the previous call filled. It also calls GetCompanyInfoforpostcode, and DisableAllControls
' when a saved connection is opened. The connection type comes from the saved connection row's
' type ID and prepay flag, or otherwise from the tConnectionType already set. Option Compare Text
' makes string comparisons such as the registry value checks case-insensitive.
Option Compare Text

#Region "Imports"


Imports AxWMPLib
Imports System.Data.SqlClient
Imports System.Management
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.Common.frmUserRightsValidate

#End Region

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase


#Region "Event"

    ''' <summary>
    ''' Runs the whole load sequence in order. Any exception, including one rethrown by
    ''' LoadProofCategoryAndProofFieldData, stops the remaining steps and is shown in upper case in
    ''' a message box.
    ''' </summary>
    Private Sub OnLoad()
        Try
            ' The standard caption is applied only to a new connection; when editing, the caption
            ' is left untouched.
            If Not bIsEditConnection Then Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Standard")
            '// Customer Panel --------------------------------------------------------
            Dim bReadOnly As Boolean = False
            ' The option to show previous proofs is enabled only when the logged-in user holds the
            ' VerifyCustomer right.
            chkProofShowPrevious.Enabled = mCommon.CheckUserRight(Enums.UserRights.VerifyCustomer, bReadOnly, False)
            ' Read from the first company row, with DBNull treated as False. It is used further
            ' down to decide whether customer editing starts enabled for a new connection.
            Dim ibSearchCustomerFirst As Boolean = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")), False, cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst"))
            ' Setting 57 switches shortcut keys on or off for the re-entered phone number box. A
            ' DBNull value means enabled, and a missing setting leaves the box's designer default.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57").Length > 0 Then
                Dim drPaste As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57")(0)
                txtRePhoneNo.ShortcutsEnabled = If(IsDBNull(drPaste("Value")), True, CBool(drPaste("Value")))
            End If
#Region " Retail Mandetory Field Validation "
            ' Retail mandatory-field validation is switched on only when the Retail channel row
            ' has bValidateMandatoryFields set. DBNull counts as 0, and this code only ever sets
            ' the flag, never clears it.
            If Not cSession.ChannelList Is Nothing AndAlso cSession.ChannelList.Tables("tblChannel").Rows.Count > 0 Then
                Dim drRetailMandetoryField() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & mCommon.SaleOrderChannel.Retail)
                If drRetailMandetoryField.Length > 0 Then
                    If IIf(IsDBNull(drRetailMandetoryField(0)("bValidateMandatoryFields")), 0, drRetailMandetoryField(0)("bValidateMandatoryFields")) = True Then
                        bRetailMAndetoryFieldValidationRequired = True
                    End If
                End If
            End If

#End Region

            ' Setting 111 is assigned straight to the Boolean, so its Value must convert to True
            ' or False.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                bDisplayNameAndAddressDetailsFullCAPS = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0)("Value")
            End If
            If bDisplayNameAndAddressDetailsFullCAPS Then
            End If
            '-------------------------------------------------------------------------
            'Misc---------------------------------------------------------------------
            LoadAllLookups()

            ' Must run before PopulateProofCategory, which binds from dsProofCategory and calls
            ' the web service only when this step left it Nothing.
            LoadProofCategoryAndProofFieldData()

            PopulateProofCategory()
            pnlProofSearch.Hide()

            If Not bIsEditConnection Then
                ' With SearchCustomerFirst on, a new connection cannot edit the customer until one
                ' has been searched for.
                If ibSearchCustomerFirst Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                Else
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = True
                End If
            End If

            ' A new connection starts with credit check and automatic registration disabled; an
            ' edited connection keeps their current state.
            If Not bIsEditConnection Then btnCreditCheck.Enabled = False
            If Not bIsEditConnection Then chkRegisterConAuto.Enabled = False
            GetCompanyInfoforpostcode()
            ' With no customer, the screen mode is set before the address defaults. With a
            ' customer, the defaults come first and editing is locked.
            If iCustomerID = 0 Then
                UcCustomerPanel2.SetCustomerScreen(0)
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
            Else
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.SetCustomerScreen(1)
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
            End If

            ' The preview box's size at load is kept as the maximum size for proof previews.
            sizePreviewMaxSize = picProofPreview.Size
            ' Gross profit is shown only to users with at least read-only access to Connections.
            bDisplayGP = VerifyUserRight(Enums.UserRights.Connections, Enums.UserRightLevels.ReadOnly, cSession.LogedInEmployeeID, False)
            lblGP.Visible = bDisplayGP
            If Not bIsEditConnection Then
                ' A new connection takes its date from the owning sale or retail form; any other
                ' owner leaves the picker's current value.
                If TypeOf (SalestarOwner) Is frmSale Then
                    dtpConnectionDate.Value = CType(SalestarOwner, frmSale).dtpDateTime.Value

                ElseIf TypeOf (SalestarOwner) Is frmRetailNew Then
                    dtpConnectionDate.Value = CType(SalestarOwner, frmRetailNew).SaleOrderDate
                End If
            End If

            ' The tab pages are rebuilt in the fixed order Product, Customer, Credit check,
            ' Bolt-ons, Proofs, Complete. Layout is suspended so the control does not lay out
            ' again for each added page.
            tcConectionWizard.SuspendLayout()
            tcConectionWizard.TabPages.Clear()
            tcConectionWizard.TabPages.AddRange(New System.Windows.Forms.TabPage() {tpgProduct, tpgCustomer, tpgCreditCheck, tpgBoltons, tpgProofs, tpgCompleteConnection})
            tcConectionWizard.ResumeLayout(True)


            If bShowHandsetTariffMatrix Then
                Call ShowHandsetTariffMatrix(0, True)
            End If


            bAllowEditBankDetail = VerifyUserRight(Enums.UserRights.EditCustomerBankDetail, Enums.UserRightLevels.FullAccess, cSession.LogedInEmployeeID, False)
            ' Bank detail editing on the customer panel follows the EditCustomerBankDetail
            ' full-access right.
            UcCustomerPanel2.DesableBankDetail(bAllowEditBankDetail)


            If AllowViewProofs = False Then
                btnProofSelect.Enabled = False
            End If

            ' A saved connection (ID above 0) opens fully disabled, including OK. Otherwise, if
            ' unsaved connection rows exist (CurrentRows skips deleted ones) and a sale customer
            ' is already set, customer search and edit are locked so those rows keep the same
            ' customer.
            If iConnectionID > 0 Then
                DisableAllControls(False)
            ElseIf Not dtConnection Is Nothing AndAlso dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                If Not drSaleCustomer Is Nothing Then
                    'disable customer details
                    UcCustomerPanel2.btnCustomerSearch.Enabled = False
                End If
                If Not drSaleCustomer Is Nothing Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                End If
            End If

            FillOtherProductToProductSerach(ProductSearchTypes.All)
            ' Settings 95, 103 and 55 are loaded before DisplayCustomerMandetoryFields runs; a
            ' missing setting leaves the field's current value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                mbCustomerFormatting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                bMobilePhoneEmailMandetory = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0)("Value")
            End If

            DisplayCustomerMandetoryFields()

            ' Records the starting tab index, with the pages already rebuilt above.
            tpPreviousTabPage = tcConectionWizard.SelectedIndex
            UcCustomerPanel2.HideAddressBankTab = True

            ' Only tariff process 11 supports manual credit checks without connecting; any other
            ' process disables that option.
            If intTariffEbusinessProcessID = 11 Then
                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    Call CheckPreviousCreditCheckResult()
                End If

                If tConnectionType = ConnectionTypes.UPGRADE Then btnCreditCheck.Enabled = False

                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    If intEBusinessProcessID = 11 Then
                        ' An existing connection that already has a phone number is switched into
                        ' manual credit-check mode. bIsEditModeLoad is True only while the check
                        ' box is set and is reset straight after.
                        Dim drMSISDN() As DataRow = dtConnection.Select("ConnectionId=" & iConnectionID)
                        If Not drMSISDN Is Nothing AndAlso drMSISDN.Length > 0 Then
                            If IIf(IsDBNull(drMSISDN(0)("PhoneNumber")), "", drMSISDN(0)("PhoneNumber")).ToString.Length > 0 Then
                                bIsEditModeLoad = True
                                chkManualCreditCheckWithoutConnect.Checked = True
                                txtNumberOfConnectionsRequired.Enabled = False
                                bCheckStatus = False
                                bIsEditModeLoad = False
                                EnableDisableCreditControls(True)
                                txtPhoneNo.Enabled = True
                                btnCreditCheck.Enabled = False
                            End If
                        End If
                    End If

                    ' Manual mode is also chosen when the connection's credit check row has
                    ' IsManual set (DBNull reads as False). A DBNull CreditCheckID fails the CInt
                    ' and ends the load in the outer handler.
                    Dim drConnection() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)


                    If drConnection.Length > 0 Then
                        Dim iCreditCheckID As Integer = CInt(drConnection(0)("CreditCheckID"))
                        Dim drCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID = " & iCreditCheckID)
                        If drCreditCheck.Length > 0 Then
                            Dim bIsManual As Boolean = CBool(IIf(IsDBNull(drCreditCheck(0)("IsManual")), "False", drCreditCheck(0)("IsManual")))
                            If bIsManual = True Then
                                bIsEditModeLoad = True
                                chkManualCreditCheckWithoutConnect.Checked = True
                                txtNumberOfConnectionsRequired.Enabled = False
                                bCheckStatus = False
                                bIsEditModeLoad = False
                                EnableDisableCreditControls(True)
                                txtPhoneNo.Enabled = True
                                btnCreditCheck.Enabled = False
                            End If
                        End If
                    End If
                End If
            Else
                chkManualCreditCheckWithoutConnect.Enabled = False
            End If

            ' The saved connection row sets the type. For example, type 2 with bPrePay False gives
            ' UPGRADE, type 1 with bPrePay True gives PREPAY, and type 2 with bPrePay True falls
            ' to ALL and marks the connection as new. The tariff list is then bound.
            If Not dtConnection Is Nothing AndAlso dtConnection.Select("ConnectionID = " & iConnectionID).Length > 0 Then
                Dim iConnTypeID As Integer = dtConnection.Select("ConnectionID = " & iConnectionID)(0)("ConnectionTypeID")
                Dim bIsPrepay As Boolean = CBool(dtConnection.Select("ConnectionID = " & iConnectionID)(0)("bPrePay"))
                If iConnTypeID = 1 And bIsPrepay = False Then
                    tConnectionType = ConnectionTypes.NEW_
                ElseIf iConnTypeID = 2 And bIsPrepay = False Then
                    tConnectionType = ConnectionTypes.UPGRADE
                ElseIf iConnTypeID = 3 And bIsPrepay = False Then
                    tConnectionType = ConnectionTypes.MIGRATE
                ElseIf iConnTypeID = 1 And bIsPrepay Then
                    tConnectionType = ConnectionTypes.PREPAY
                Else
                    tConnectionType = ConnectionTypes.ALL
                    bIsNewConnection = True
                End If
                BindTariff()
            Else
                ' With no saved row, an upgrade that has a main tariff looks up that tariff's
                ' supplier product code. It then picks the first non-prepay upgrade product (type
                ' 2) with the same code as the connection product and shows its trackable numbers.
                ' Any other type becomes ALL and new.
                If tConnectionType = ConnectionTypes.UPGRADE Then
                    tConnectionType = ConnectionTypes.UPGRADE
                    If intMainTariffID > 0 Then
                        Dim ProductCodeForLookup As String = ""
                        Dim drMainTariff() As DataRow = dtProduct.Select("productid =" & intMainTariffID)
                        If Not drMainTariff Is Nothing AndAlso drMainTariff.Length > 0 Then
                            ProductCodeForLookup = drMainTariff(0)("Networksupplierproductcode")
                            If ProductCodeForLookup.Length > 0 Then
                                Dim drForNewConnection() As DataRow = dtProduct.Select("Networksupplierproductcode = '" & ProductCodeForLookup & "' And ConnectionTypeID = 2 And bprepay =0")
                                If Not drForNewConnection Is Nothing AndAlso drForNewConnection.Length > 0 Then
                                    Dim connproductId As Integer = drForNewConnection(0)("productid")
                                    If connproductId > 0 Then
                                        ProductIDs(-1, -1, -1, 0, False, -1, -1, -1, -1) = New Integer() {connproductId}
                                        Call DisplayTrackableNumbers()
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    tConnectionType = ConnectionTypes.ALL
                    bIsNewConnection = True
                End If
            End If


            ' Credit card, existing mobile and existing customer sections are shown only for
            ' e-business process 13.
            If intEBusinessProcessID <> 13 Then
                UcCustomerPanel2.HideCreditCard = True
                UcCustomerPanel2.HideExistingMobile = True
                UcCustomerPanel2.HideExistingCustomer = True
            End If

            ' A non-empty credit class selects index 1 of the credit status list, the first entry
            ' after the <<Not Set>> row that LoadAllLookups puts at 0. The class text is copied
            ' into the notes.
            If Not strCreditClass Is Nothing Then
                If strCreditClass <> "" Then
                    cmbCreditStatus.SelectedIndex = 1
                    txtNotes.Text = strCreditClass
                End If
            End If

            If Not strVendorTransactionID Is Nothing Then txtAgreementReferenceNo.Text = strVendorTransactionID

            If bCallGetPrice Then GetPrice()
            ' Offer checking is turned on only when the tariff data set holds a tblFetchOffer
            ' table.
            If dsTariffAndOptions IsNot Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    checkOffers = True
                End If
            End If


            Dim sPaymentBy As String
            ' The payment method chosen last time is read from the per-user registry. Values other
            ' than Invoice or DirectDebit, or no value, leave both options as they are.
            sPaymentBy = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\salestar\SaleConnectionWizard", "CreditCheckPaymentBy", Nothing)
            If Not sPaymentBy Is Nothing Then
                If sPaymentBy = "Invoice" Then
                    optInvoice.Checked = True
                ElseIf sPaymentBy = "DirectDebit" Then
                    optDirectDebit.Checked = True
                End If
            End If
            ' Editing a connection, or arriving with trackable items, removes handset and tariff
            ' restrictions before filtering by connection definitions. When both apply, the
            ' filtering runs twice.
            If bIsEditConnection Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If

            If Not iTrackableItemIDs Is Nothing AndAlso iTrackableItemIDs.Length > 0 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToUpper, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Builds the proof type and completion status lists, each with a &lt;&lt;Not Set&gt;&gt; entry
    ''' of ID 0 at index 0 and the service items copied from index 1 on. For example, three proof
    ''' types land in slots 1 to 3. Errors are shown, not thrown.
    ''' </summary>
    Private Sub LoadAllLookups()
        Try
            Dim items() As wsReference.ReferenceData
            Dim itemsCreditStatus() As wsReference.ReferenceData
            Dim ptItemList As List(Of wsReference.ReferenceData) = Nothing
            Dim statusItemList As List(Of wsReference.ReferenceData) = Nothing
            'for Proof Type
            Dim dataTypes() As wsReference.ReferenceDataType = {wsReference.ReferenceDataType.ProofType, wsReference.ReferenceDataType.Complete_Connection_Status _
                                                                       }
            ' Fetches both reference types before reading them from the session cache; a type
            ' missing from the cache leaves its list Nothing, so only the placeholder is filled.
            Common.GetReferenceData(dataTypes)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.ProofType, ptItemList)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.Complete_Connection_Status, statusItemList)
            Dim otherData As wsReference.ReferenceData
            Dim noneStatus As wsReference.ReferenceData

            '     For Proof Type

            ReDim items(CheckNullAndReturnArraySize(ptItemList))
            ReDim itemsCreditStatus(CheckNullAndReturnArraySize(statusItemList))
            otherData = New wsReference.ReferenceData()
            noneStatus = New wsReference.ReferenceData()
            otherData.ID = 0
            otherData.Name = mCommon.TranslateText("<<Not Set>>", "")
            otherData.DataType = wsReference.ReferenceDataType.ProofType

            noneStatus.ID = 0
            noneStatus.Name = mCommon.TranslateText("<<Not Set>>", "")
            noneStatus.DataType = wsReference.ReferenceDataType.Complete_Connection_Status
            If Not ptItemList Is Nothing Then ptItemList.CopyTo(0, items, 1, ptItemList.Count)
            items.SetValue(otherData, 0)
            If Not statusItemList Is Nothing Then statusItemList.CopyTo(0, itemsCreditStatus, 1, statusItemList.Count)
            itemsCreditStatus.SetValue(noneStatus, 0)
            ' The bound proof type array is also kept in ptArrGlobal for use beyond this combo.
            ptArrGlobal = items
            With cmbProofType
                .DataSource = items
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With
            ' The credit status list is bound only once, so calling this again keeps the existing
            ' binding and selection.
            If cmbCreditStatus.DataSource Is Nothing Then
                With cmbCreditStatus
                    .DataSource = itemsCreditStatus
                    .DisplayMember = "Name"
                    .ValueMember = "ID"
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gets proof categories and proof field values in one service call and copies each table into
    ''' its own data set. Categories are kept only when rows came back, so an empty result leaves
    ''' dsProofCategory as it was. Field values are kept even when empty. Errors are rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub LoadProofCategoryAndProofFieldData()
        Try
            Dim ds As DataSet
            ds = Common.oWS.ProofCategoryListAndProofFieldValues(0, -1, cSession.DealerCode)
            If Not ds Is Nothing Then
                If Not (ds.Tables("tblProofCategory") Is Nothing) AndAlso ds.Tables("tblProofCategory").Rows.Count > 0 Then
                    dsProofCategory = New DataSet
                    dsProofCategory.Merge(ds.Tables("tblProofCategory"))
                End If
                If Not (ds.Tables("tblProofFieldValue") Is Nothing) Then
                    dsProofFieldValue = New DataSet
                    dsProofFieldValue.Merge(ds.Tables("tblProofFieldValue"))
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Binds two category combos from copies of dsProofCategory, so the shared data set never gets
    ''' the placeholder row. cmbProofCategory's copy is cleared first and shows only &lt;&lt;Not
    ''' Set&gt;&gt;. cmbProofCategoryFilter shows &lt;&lt;Not Set&gt;&gt; plus every category, so
    ''' four categories give it five entries.
    ''' </summary>
    Private Sub PopulateProofCategory()
        Try
            Dim dsProofCategoryLocal As New DataSet
            Dim dsProofCategoryFilterLocal As New DataSet
            Dim drNew As DataRow
            Dim drNewFIlter As DataRow

            If dsProofCategoryLocal.Tables("tblProofCategory") Is Nothing Then
                ' Falls back to the web service only when no category data was loaded earlier.
                If dsProofCategory Is Nothing Then dsProofCategory = Common.oWS.ProofCategoryList(0, cSession.DealerCode)
            End If

            dsProofCategoryLocal = dsProofCategory.Copy
            dsProofCategoryFilterLocal = dsProofCategory.Copy

            ' Clear removes every row but keeps the table schema, so NewRow and InsertAt below
            ' still work.
            dsProofCategoryFilterLocal.Clear()

            drNewFIlter = dsProofCategoryFilterLocal.Tables("tblProofCategory").NewRow
            drNewFIlter("ProofCategoryID") = 0
            drNewFIlter("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofCategoryFilterLocal.Tables("tblProofCategory").Rows.InsertAt(drNewFIlter, 0)

            With cmbProofCategory
                ' Display and value members are set before the data source, so the combo binds
                ' once with the right columns; selecting index 0 starts on <<Not Set>>.
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                .DataSource = dsProofCategoryFilterLocal.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With

            drNew = dsProofCategoryLocal.Tables("tblProofCategory").NewRow
            drNew("ProofCategoryID") = 0
            drNew("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofCategoryLocal.Tables("tblProofCategory").Rows.InsertAt(drNew, 0)
            With cmbProofCategoryFilter
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                .DataSource = dsProofCategoryLocal.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With
            dsProofCategoryLocal = Nothing
            dsProofCategoryFilterLocal = Nothing
            drNew = Nothing
            drNewFIlter = Nothing

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads postcode and bank lookup settings from the first company row. A missing table or an
    ''' empty table turns both automations off and leaves the service strings unchanged. Errors are
    ''' shown in a message box.
    ''' </summary>
    Private Sub GetCompanyInfoforpostcode()
        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
            Else
                If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                    mbUseBankInfoAutomation = False
                    mbUsePostCodeAutomation = False
                Else
                    Dim dr As DataRow = cSession.CompanyData.Tables("tblCompany").Rows(0)

                    'Post code details
                    mbUseBankInfoAutomation = IIf(IsDBNull(dr("UseBankInfoAutomation")) = True, 0, dr("UseBankInfoAutomation"))
                    ' A DBNull flag becomes 0, which is False.
                    mbUsePostCodeAutomation = IIf(IsDBNull(dr("UsePostCodeAutomation")) = True, 0, dr("UsePostCodeAutomation"))
                    ' Appending an empty string turns DBNull into an empty string instead of
                    ' throwing.
                    msPostCodeServiceAddress = dr("PostCodeServiceAddress") & ""
                    msPostCodeSystemIdentifier = dr("PostCodeSystemIdentifier") & ""
                    msPostCodeAccountCode = dr("PostCodeAccountCode") & ""
                    msPostCodeLicenceNumber = dr("PostCodeLicenceNumber") & ""

                    'Bank info details
                    msBankServiceAddress = dr("BankInfoServiceAddress") & ""
                    msBankSystemIdentifier = dr("BankInfoSystemIdentifier") & ""
                    msBankAccountCode = dr("BankInfoAccountCode") & ""
                    msBankLicenceNumber = dr("BankInfoLicenceNumber") & ""


                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets Enabled on the direct child controls of each of the six tab pages and on OK. Nested
    ''' controls follow their parent's state through Windows Forms. OnLoad calls this with False to
    ''' make a saved connection read-only.
    ''' </summary>
    Private Sub DisableAllControls(ByVal bEnable As Boolean)
        For Each o As Control In tpgProduct.Controls
            o.Enabled = bEnable
        Next
        For Each o As Control In tpgCustomer.Controls
            o.Enabled = bEnable
        Next
        For Each o As Control In tpgCreditCheck.Controls
            o.Enabled = bEnable
        Next
        For Each o As Control In tpgBoltons.Controls
            o.Enabled = bEnable
        Next
        For Each o As Control In tpgProofs.Controls
            o.Enabled = bEnable
        Next

        For Each o As Control In tpgCompleteConnection.Controls
            o.Enabled = bEnable
        Next
        btnOK.Enabled = bEnable
    End Sub


End Class
