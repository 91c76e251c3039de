' Prepares the MVNO connection wizard when it loads. OnLoad reads company data, system settings,
' channel flags and user rights from the session to enable, hide or preset controls. It then fills
' the lookup and proof-category combos through LoadAllLookups, LoadProofCategoryAndProofFieldData
' and PopulateProofCategory, in that order. It works out the connection type from the stored
' connection row; for a direct upgrade it instead swaps the main tariff for its upgrade product.
' In edit mode it restores the saved tariff, phone and SIM selections. Option Compare Text makes
' the string comparisons here case-insensitive, so a stored "invoice" matches "Invoice".
Option Compare Text

#Region "Imports"

Imports calritro.View.Common
Imports calritro.View.Common.wsReference
Imports System.Windows.Forms
Imports System.IO.MemoryStream
Imports calritro.View.Common.wsServiceAgent
Imports Guifreaks.NavigationBar
Imports calritro.PDFGenarator

#End Region

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

#Region "Variables"

    ' to set if EditConnection or New Connection

    ' If opened in Edit mode contains all info about the connection

#Region "Tabchanges Navigationuser control"
#End Region


#End Region 'Variables

#Region "Controls"

#End Region 'Controls

#Region "Private Methods"

#Region "Form"

    ''' <summary>
    ''' Runs the whole load sequence inside one Try. Any exception, including one rethrown by
    ''' LoadProofCategoryAndProofFieldData, stops the remaining steps and is shown in upper case at
    ''' the Catch below.
    ''' </summary>
    Private Sub OnLoad()
        Try
            ' load normal dropdownlists
            LoadProductDropDownsOnLoad()

            ' Called before the edit/new checks, so network reference data is loaded in both
            ' modes.
            LoadNetworkReference()

            If Not bIsEditConnection Then
                ' set the Title to New Connection
                SetTitleOnLoad()
            End If

            ' Manage Proofs Visibility

            Dim bProofPrevUserRight As Boolean = False
            ' One user-right check drives three previous-proof controls together, so the checkbox,
            ' the filter button and the search link are always enabled or disabled as a group.
            Dim bEnable As Boolean = mCommon.CheckUserRight(1022, bProofPrevUserRight, False)
            chkProofShowPrevious.Enabled = bEnable
            btnProofFilter.Enabled = bEnable
            lnkSrchPrevious.Enabled = bEnable


            ' IIf evaluates both branches, but only the DBNull test decides the result. A null
            ' company flag counts as False, which later leaves the customer edit button enabled
            ' for new connections.
            Dim bSearchCustomerFirst As Boolean = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("SearchCustomerFirst")), False, cSession.CompanyData.Tables(0).Rows(0).Item("SearchCustomerFirst"))

            ' Making phone key entry Mandatory
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57").Length > 0 Then

                ' Filter expressions make the lookup of setting 57 a DataRow array; the Length
                ' check above guarantees element 0 exists.
                Dim drSystemSettings As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57")(0)

                ' When the stored value is DBNull the TextBox keeps shortcuts enabled. Only a
                ' stored False turns off the clipboard shortcuts on the re-entered phone number.
                txtRePhoneNo.ShortcutsEnabled = If(IsDBNull(drSystemSettings.Item("Value")), True, CBool(drSystemSettings.Item("Value")))
            End If

            If Not cSession.ChannelList Is Nothing AndAlso cSession.ChannelList.Tables("tblChannel").Rows.Count > 0 Then
                Dim drRows As DataRow()
                ' The RETAIL enum value is cast to Integer and appended to build a
                ' DataTable.Select filter on the channel table.
                drRows = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & CInt(Enums.Channels.RETAIL))
                If drRows.Length > 0 Then
                    ' A DBNull column becomes 0, which never equals True, so the retail
                    ' mandatory-field flag is raised only by an explicit true value.
                    If IIf(IsDBNull(drRows(0).Item("bValidateMandatoryFields")), 0, drRows(0).Item("bValidateMandatoryFields")) = True Then
                        bRetailMAndetoryFieldValidationRequired = True
                    End If
                End If
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                ' The setting row's Value is assigned directly to the Boolean, relying on VB
                ' conversion. If setting 111 is absent the field keeps whatever value it already
                ' had.
                bDisplayNameAndAddressDetailsFullCAPS = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0).Item("Value")
            End If

            If bDisplayNameAndAddressDetailsFullCAPS Then
            End If

            ' LoadAllLookups must run before the credit-class preset further down. SelectedIndex 1
            ' there depends on index 0 being the inserted Not Set entry.
            LoadAllLookups()

            ' Loads dsProofCategory and dsProofFieldValue. PopulateProofCategory on the next line
            ' reads dsProofCategory, so these two calls cannot swap order.
            LoadProofCategoryAndProofFieldData()

            PopulateProofCategory()


            If Not bIsEditConnection Then
                If bSearchCustomerFirst Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                Else
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = True
                End If

            End If
            ' Command button check credit from banking disabled in new connection
            If Not bIsEditConnection Then
                btnCreditCheck.Enabled = False
            End If
            If Not bIsEditConnection Then
                chkRegisterConAuto.Enabled = False
            End If


            GetCompanyInfoforpostcode()

            ' A customer ID of 0 means no customer is attached yet. The customer screen is
            ' switched off before the default address settings are applied, whereas for an
            ' existing customer the settings are applied first and the screen then switched on.
            If iCustomerID = 0 Then
                UcCustomerPanel2.SetCustomerScreen(False)
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.HideAddressMoreInfo = True
                UcCustomerPanel2.lnklblCustomerHistory.Visible = False
            Else
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.SetCustomerScreen(True)
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                UcCustomerPanel2.HideAddressMoreInfo = False
                UcCustomerPanel2.lnklblCustomerHistory.Visible = False
            End If

            ' store the actual picture size of proof
            sizePreviewMaxSize = picProofPreview.Size

            ' check the rights to display GP
            bDisplayGP = frmUserRightsValidate.VerifyUserRight(CInt(Enums.Rights.DisplayGPOnRetailsales), CInt(Enums.RightLevels.Allow), cSession.LogedInEmployeeID, False)
            ' bDisplayGP also stays in a field, so the GP label and any later GP logic share the
            ' same right check.
            lblGP.Visible = bDisplayGP


            ' set connection to current date in new mode
            If Not bIsEditConnection Then
                ' In new mode the connection date follows the owning sale form. The owner may be
                ' frmSale or frmRetailNew; for any other owner type the picker keeps its own
                ' value.
                If TypeOf CalritroOwner Is frmSale Then
                    dtpConnectionDate.Value = CType(CalritroOwner, frmSale).dtpDateTime.Value
                ElseIf TypeOf CalritroOwner Is frmRetailNew Then
                    dtpConnectionDate.Value = CType(CalritroOwner, frmRetailNew).SaleOrderDate

                End If
            End If

            'Win7 compatibility
            tcConectionWizard.SuspendLayout()
            tcConectionWizard.TabPages.Clear()
            ' Rebuilding the tab collection fixes the wizard order as customer, product, credit
            ' check, bolt-ons, proofs. SuspendLayout/ResumeLayout keep the control from laying out
            ' after each intermediate change.
            tcConectionWizard.TabPages.AddRange(New TabPage() {tpgCustomer, tpgProduct, tpgCreditCheck, tpgBoltons, tpgProofs})
            tcConectionWizard.ResumeLayout(True)

            If bShowHandsetTariffMatrix = True Then
                ' Passes 0 and True to open the handset/tariff matrix straight away when the flag
                ' was set before load.
                ShowHandsetTariffMatrix(0, True)
            End If
            ' The result of the BlockEditingOfBankingNumber right goes straight into the customer
            ' panel, which decides how the bank-detail fields behave.
            bAllowEditBankDetail = frmUserRightsValidate.VerifyUserRight(Enums.Rights.BlockEditingOfBankingNumber, Enums.RightLevels.Allow, cSession.LogedInEmployeeID, False)
            UcCustomerPanel2.DesableBankDetail(bAllowEditBankDetail)

            If bIsNewConnection Then
                If bshwTrackableNos = True Then
                Else
                    ' Only when trackable numbers were not already requested is the setting-based
                    ' value loaded and converted with CBool. A caller's True is never overridden.
                    bshwTrackableNos = CBool(LoadTrackablesBySetting())
                End If
            End If
            If AllowViewProofs = False Then
            End If

            ' A positive connection ID takes the DisableAllControls path. Otherwise, if
            ' dtConnection holds any current (non-deleted) rows and a sale customer is attached,
            ' both customer search and customer edit are locked.
            If iConnectionID > 0 Then
                'disable controls if connect complete
                DisableAllControls(False)
            ElseIf Not dtConnection Is Nothing AndAlso dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                If Not drSaleCustomer Is Nothing Then
                    UcCustomerPanel2.btnCustomerSearch.Enabled = False
                End If
                'used to edit existing customer, can't open new customer screen
                If Not drSaleCustomer Is Nothing Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                End If
            End If

            ' Fills the other-products search with every product search type before the remaining
            ' settings are read.
            FillOtherProductToProductSerach(ProductSearchTypes.All)

            'CustomerTemplate
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                ' Settings 95, 103 and 55 follow the same pattern as 111: each flag is overwritten
                ' only when its setting row exists.
                mbCustomerFormatting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0).Item("Value")
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0).Item("Value")
            End If

            'master table - MobilePhone is Mandetory rule
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                bMobilePhoneEmailMandetory = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0).Item("Value")
            End If


            ' Captures the initially selected tab's index and name in form-level fields before any
            ' tab change can happen.
            tpPreviousTabPage = tcConectionWizard.SelectedIndex
            tpPreviousTabPageNew = tcConectionWizard.SelectedTab.Name
            UcCustomerPanel2.HideAddressBankTab = False

            ' Only these two process IDs go through the stored credit-check path. For any other ID
            ' the manual credit-check option is simply disabled at the Else.
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    CheckPreviousCreditCheckResult()
                End If

                'Scenario 15321
                If tConnectionType = ConnectionTypes.UPGRADE Then
                    btnCreditCheck.Enabled = False
                End If

                If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    If intEBusinessProcessID = 11 Then
                        Dim rwSubCon() As DataRow
                        ' Filters dtConnection on the current connection ID; an ID with no row
                        ' leaves the array empty and skips the block.
                        rwSubCon = dtConnection.Select("ConnectionId=" & iConnectionID)


                        If rwSubCon IsNot Nothing AndAlso rwSubCon.Length > 0 Then

                            ' A DBNull phone number becomes an empty string, so only a connection
                            ' that already has a number switches to manual credit-check mode.
                            If IIf(IsDBNull(rwSubCon(0).Item("PhoneNumber")), "", rwSubCon(0).Item("PhoneNumber")).ToString.Length > 0 Then
                                ' bIsEditModeLoad is raised only while the checkbox is set in code
                                ' and lowered straight after. Anything that runs during that
                                ' Checked change therefore sees the load flag set.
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

                    Dim lCreditCheck() As DataRow
                    Dim iCreditCheckID As Integer
                    Dim rowConnect() As DataRow
                    rowConnect = dtConnection.Select("ConnectionID=" & iConnectionID)
                    If rowConnect.Length > 0 Then
                        ' When CreditCheckID is DBNull, iCreditCheckID stays at its default 0, so
                        ' the lookup below searches dtCreditCheck for ID 0.
                        If Not IsDBNull(rowConnect(0).Item("CreditCheckID")) Then
                            iCreditCheckID = rowConnect(0).Item("CreditCheckID")
                        End If

                        lCreditCheck = dtCreditCheck.Select("CreditCheckID = " & iCreditCheckID)
                        If lCreditCheck.Length > 0 Then
                            ' A DBNull IsManual becomes the string "False", which converts to the
                            ' Boolean False, so such a credit check is treated as not manual.
                            Dim bIsManual As Boolean = IIf(IsDBNull(lCreditCheck(0).Item("IsManual")), "False", lCreditCheck(0).Item("IsManual"))
                            If bIsManual = True Then
                                ' Same bracketed sequence as above. It is also reached when the
                                ' stored credit check is manual, even if no phone number is
                                ' recorded.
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


            If dtConnection IsNot Nothing AndAlso dtConnection.Select("ConnectionID = " & iConnectionID).Length > 0 Then
                Dim rwSubCon() As DataRow
                rwSubCon = dtConnection.Select("ConnectionID = " & iConnectionID)
                Dim intLoadConnType As Integer
                Dim blnIsPrePay As Boolean
                ' Maps the stored row to a wizard type. NEW_ without prepay becomes NEW_, UPGRADE
                ' becomes UPGRADE and MIGRATE becomes MIGRATE. NEW_ with prepay becomes PREPAY.
                ' Any other pairing, for example UPGRADE with bPrePay True, falls through to ALL
                ' and marks the connection as new.
                intLoadConnType = rwSubCon(0).Item("ConnectionTypeID")
                blnIsPrePay = rwSubCon(0).Item("bPrePay")
                If intLoadConnType = CInt(mCommon.ConnectionTypes.NEW_) And blnIsPrePay = False Then
                    tConnectionType = mCommon.ConnectionTypes.NEW_
                Else
                    If intLoadConnType = CInt(mCommon.ConnectionTypes.UPGRADE) And blnIsPrePay = False Then
                        tConnectionType = mCommon.ConnectionTypes.UPGRADE
                    Else
                        If intLoadConnType = CInt(mCommon.ConnectionTypes.MIGRATE) And blnIsPrePay = False Then
                            tConnectionType = mCommon.ConnectionTypes.MIGRATE
                        Else
                            If intLoadConnType = CInt(mCommon.ConnectionTypes.NEW_) And blnIsPrePay = True Then
                                tConnectionType = mCommon.ConnectionTypes.PREPAY
                            Else
                                tConnectionType = mCommon.ConnectionTypes.ALL
                                bIsNewConnection = True
                            End If
                        End If
                    End If
                End If
            Else

                'ESCA-14450:property press upgrade - direct upgrade

                If tConnectionType = ConnectionTypes.UPGRADE Then
                    tConnectionType = CInt(mCommon.ConnectionTypes.UPGRADE)
                    ' With no stored connection row, a direct upgrade needs a main tariff. Its
                    ' supplier product code is used to find the matching non-prepay upgrade
                    ' product.
                    If intMainTariffID > 0 Then
                        'The productid passed for the dealer connection will not be upgrade prodcuct id, so fetch the original product's product code and the fetc the upgrade prodcuct id
                        Dim strProductCode As String = ""
                        Dim rwProduct() As DataRow
                        rwProduct = dtProduct.Select("productid =" & intMainTariffID)
                        If rwProduct IsNot Nothing AndAlso rwProduct.Length > 0 Then
                            strProductCode = rwProduct(0).Item("Networksupplierproductcode")
                        End If
                        If strProductCode.Length > 0 Then
                            Dim rwUpProduct() As DataRow
                            ' Single quotes in the code are doubled for the DataTable.Select
                            ' filter. For example, O'X is matched as 'O''X' instead of breaking
                            ' the expression.
                            rwUpProduct = dtProduct.Select("Networksupplierproductcode = '" & strProductCode.Replace("'", "''") & "' And ConnectionTypeID = " & mCommon.ConnectionTypes.UPGRADE & " And bprepay =0")
                            If rwUpProduct IsNot Nothing AndAlso rwUpProduct.Length > 0 Then
                                Dim iUpgradeID As Integer = rwUpProduct(0).Item("productid")
                                If iUpgradeID > 0 Then
                                    Dim iProductIDs(0) As Integer
                                    iProductIDs(0) = iUpgradeID
                                    ' Assigns a one-element array holding the upgrade product ID
                                    ' through the parameterised ProductIDs property. Trackable
                                    ' numbers are then refreshed for that product.
                                    Me.ProductIDs(-1D, -1D, -1D, 0, False, -1D, -1D, -1D, -1D, Nothing) = iProductIDs
                                    DisplayTrackableNumbers()
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Without a stored row or an upgrade, the wizard offers all connection types
                    ' and treats the sale as new.
                    tConnectionType = mCommon.ConnectionTypes.ALL
                    bIsNewConnection = True
                End If

            End If

            ' Only process ID 13 keeps the credit card, existing mobile and existing customer
            ' sections visible in the customer panel.
            If intEBusinessProcessID <> 13 Then
                UcCustomerPanel2.HideCreditCard = True
                UcCustomerPanel2.HideExistingMobile = True
                UcCustomerPanel2.HideExistingCustomer = True
            End If

            If Not strCreditClass Is Nothing Then
                If strCreditClass <> "" Then
                    ' Index 1 is the first server-supplied credit status, because LoadAllLookups
                    ' puts Not Set at index 0. A non-empty credit class therefore always selects
                    ' that entry and copies the class into the notes.
                    cmbCreditStatus.SelectedIndex = 1   'credit accepted
                    txtNotes.Text = strCreditClass
                End If
            End If

            If bCallGetPrice Then
                GetPrice()
            End If

            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    ' Only the presence of the offer table is checked, so even an empty
                    ' tblFetchOffer turns checkOffers on.
                    checkOffers = True
                End If
            End If

            Dim strTab As String
            ' GetValue returns the Nothing default when the key or the value is missing, and in
            ' that case the payment option is left untouched.
            strTab = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\calritro\SaleConnectionWizard", "CreditCheckPaymentBy", Nothing)
            If Not strTab Is Nothing Then
                If strTab = "Invoice" Then
                    optDirectDebit.Checked = True
                ElseIf strTab = "DirectDebit" Then
                    optDirectDebit.Checked = True
                End If
            End If

            Dim blnValue As Boolean
            ' Handset and tariff lists are re-filtered only when the connection has no overridden
            ' handset/tariff. In edit mode with trackable IDs the filtering runs twice.
            blnValue = IsHandSetTariffOverridenConnection()
            If blnValue = False Then
                If bIsEditConnection Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
                If Not iTrackableItemIDs Is Nothing AndAlso iTrackableItemIDs.Length > 0 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            End If
            If bshwTrackableNos = True Then
                DisplayTrackableNumbers()
            End If
            If bIsEditConnection Then
                ' In edit mode the saved tariff travels in the combo's Tag as a Product. If it is
                ' missing from the combo's filtered view, it is copied in from dtProduct so it can
                ' still be selected.
                Dim drres As Product = CType(cmbTariffSearch.Tag, Product)
                Dim dvPhoneList As DataView = CType(cmbTariffSearch.DataSource, DataView)
                If Not dvPhoneList Is Nothing Then
                    ' Find searches on the view's sort key, so the view must be sorted by
                    ' ProductID before the lookup. A result of -1 means the product is not in the
                    ' list.
                    dvPhoneList.Sort = "ProductID"
                    Dim iIndex As Integer = dvPhoneList.Find(drres.pProductID)
                    If iIndex < 0 Then
                        Dim dr As DataRow = Nothing
                        If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
                            Dim rwSubCon() As DataRow
                            rwSubCon = dtProduct.Select(String.Format("ProductID={0}", drres.pProductID))
                            If rwSubCon IsNot Nothing AndAlso rwSubCon.Length > 0 Then
                                dr = rwSubCon(0)
                            End If
                        End If
                        If Not dr Is Nothing Then
                            ' Only Name and ProductID are filled in the added view row, which is
                            ' all the combo displays and binds to.
                            Dim drProduct As System.Data.DataRowView = CType(dvPhoneList.AddNew(), System.Data.DataRowView)
                            drProduct.BeginEdit()
                            drProduct("Name") = dr("Name")
                            drProduct("ProductID") = dr("ProductID")
                            drProduct.EndEdit()
                            cmbTariffSearch.DataSource = dvPhoneList
                            cmbTariffSearch.DisplayMember = "Name"
                            cmbTariffSearch.ValueMember = "ProductID"
                        End If

                    End If

                End If
                ' Selection by value succeeds only when the ProductID is now in the view. If
                ' dtProduct also lacked it, the assignment has nothing to match.
                cmbTariffSearch.SelectedValue = drres.pProductID
                ' Repeats the same restore sequence for the handset, using cmbPhoneSearch's Tag
                ' and data source.
                drres = CType(cmbPhoneSearch.Tag, Product)
                dvPhoneList = CType(cmbPhoneSearch.DataSource, DataView)
                If Not dvPhoneList Is Nothing Then
                    dvPhoneList.Sort = "ProductID"
                    Dim iIndex As Integer = dvPhoneList.Find(drres.pProductID)
                    If iIndex < 0 Then
                        Dim dr As DataRow = Nothing
                        If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
                            Dim rwSubCon() As DataRow
                            rwSubCon = dtProduct.Select(String.Format("ProductID={0}", drres.pProductID))
                            If rwSubCon IsNot Nothing AndAlso rwSubCon.Length > 0 Then
                                dr = rwSubCon(0)
                            End If
                        End If
                        If Not dr Is Nothing Then
                            Dim drProduct As System.Data.DataRowView = CType(dvPhoneList.AddNew(), System.Data.DataRowView)
                            drProduct.BeginEdit()
                            drProduct("Name") = dr("Name")
                            drProduct("ProductID") = dr("ProductID")
                            drProduct.EndEdit()
                            cmbPhoneSearch.DataSource = dvPhoneList
                            cmbPhoneSearch.DisplayMember = "Name"
                            cmbPhoneSearch.ValueMember = "ProductID"
                        End If


                    End If

                End If
                cmbPhoneSearch.SelectedValue = drres.pProductID

                DisplaySelectedDeviceTrackables()

            End If
            ' The selected SIM is restored whenever the text box carries a Product in its Tag, in
            ' both new and edit mode.
            If Not txtSelectedSIM.Tag Is Nothing Then
                Dim drres As Product = CType(txtSelectedSIM.Tag, Product)
                cmbSIM.SelectedValue = drres.pProductID
                DisplaySelectedSIMTrackables()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToUpper(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadAllLookups()

        Try
            ' Asks the shared reference-data loader for proof types and credit statuses. The
            ' results are then read back from the session dictionary.
            Common.GetReferenceData(New wsReference.ReferenceDataType() {wsReference.ReferenceDataType.ProofType, wsReference.ReferenceDataType.CreditStatus})

            Dim ptArr As List(Of ReferenceData) = Nothing
            Dim creditArr As List(Of ReferenceData) = Nothing

            ' TryGetValue leaves the list as Nothing when a type is absent, and the copy steps
            ' below skip a Nothing list.
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.ProofType, ptArr)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.CreditStatus, creditArr)

            ' A VB array bound of n gives n + 1 elements, so the array is one slot longer than the
            ' size helper returns. That spare slot is index 0, kept for Not Set.
            Dim ptArrLoc() As ReferenceData = New ReferenceData(CheckNullAndReturnArraySize(ptArr) - 1 + 1) {}
            Dim creditArrLoc() As ReferenceData = New ReferenceData(CheckNullAndReturnArraySize(creditArr) - 1 + 1) {}

            Dim inotset As New ReferenceData
            Dim inotsetcr As New ReferenceData

            inotset.ID = 0
            inotset.Name = mCommon.TranslateText("<<Not Set>>", "")
            inotset.DataType = wsReference.ReferenceDataType.ProofType


            inotsetcr.ID = 0
            inotsetcr.Name = mCommon.TranslateText("<<Not Set>>", "")
            inotsetcr.DataType = wsReference.ReferenceDataType.CreditStatus

            If Not ptArr Is Nothing Then
                ' Copies the server list starting at destination index 1. For example, three proof
                ' types produce four entries: Not Set at 0 and the server items at 1 to 3.
                ptArr.CopyTo(0, ptArrLoc, 1, ptArr.Count)
            End If

            ptArrLoc.SetValue(inotset, 0)
            If Not creditArr Is Nothing Then
                creditArr.CopyTo(0, creditArrLoc, 1, creditArr.Count)
            End If
            creditArrLoc.SetValue(inotsetcr, 0)

            ' ptArrGlobal and the proof-type combo share the same array, so both see the Not Set
            ' entry at index 0.
            ptArrGlobal = ptArrLoc
            cmbProofType.DataSource = ptArrLoc
            cmbProofType.DisplayMember = "Name"
            cmbProofType.ValueMember = "ID"
            ' The credit status list is bound only once. A later call leaves the existing binding
            ' and its selection in place.
            If cmbCreditStatus.DataSource Is Nothing Then
                cmbCreditStatus.DataSource = creditArrLoc
                cmbCreditStatus.DisplayMember = "Name"
                cmbCreditStatus.ValueMember = "ID"
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadProofCategoryAndProofFieldData()
        Try
            Dim dsGetProofCatadProofField As DataSet
            ' Fetches proof categories and proof field values in one web-service call for the
            ' session's dealer code.
            dsGetProofCatadProofField = Common.oWS.ProofCategoryListAndProofFieldValues(0, -1, cSession.DealerCode)
            If Not dsGetProofCatadProofField Is Nothing Then
                ' The category table is kept only when it has rows. Otherwise dsProofCategory is
                ' not replaced, and PopulateProofCategory falls back to its own fetch when the
                ' field is still Nothing.
                If Not dsGetProofCatadProofField.Tables("tblProofCategory") Is Nothing AndAlso dsGetProofCatadProofField.Tables("tblProofCategory").Rows.Count > 0 Then
                    dsProofCategory = New DataSet()
                    dsProofCategory.Merge(dsGetProofCatadProofField.Tables("tblProofCategory"))
                End If
                ' Field values are kept even when the table is empty, so dsProofFieldValue is
                ' always replaced whenever the table is returned.
                If Not dsGetProofCatadProofField.Tables("tblProofFieldValue") Is Nothing Then
                    dsProofFieldValue = New DataSet()
                    dsProofFieldValue.Merge(dsGetProofCatadProofField.Tables("tblProofFieldValue"))
                End If
            End If
        Catch ex As Exception
            ' Passes the failure up to OnLoad, whose Catch shows the message and skips the rest of
            ' the load.
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Binds two category combos with a Not Set row (ID 0) at the top. cmbProofCategory gets an
    ''' emptied copy holding only that row, while cmbProofCategoryFilter gets every category after
    ''' it.
    ''' </summary>
    Private Sub PopulateProofCategory()
        Try
            Dim drProofFilt As DataRow
            Dim dr As DataRow
            Dim dsProofCategoryFilter As New DataSet
            Dim dsProofcategoryAllList As New DataSet
            If dsProofCategoryFilter.Tables("tblProofCategory") Is Nothing Then
                ' dsProofCategory is fetched here only when the earlier combined load left it
                ' unset.
                If dsProofCategory Is Nothing Then dsProofCategory = Common.oWS.ProofCategoryList(0, cSession.DealerCode)
            End If

            ' Two separate copies keep the two combos' row sets independent, so inserting into one
            ' does not affect the other.
            dsProofCategoryFilter = dsProofCategory.Copy
            dsProofcategoryAllList = dsProofCategory.Copy
            ' Clear empties every table's rows but keeps the schema, so the following NewRow still
            ' has the ProofCategoryID and Name columns.
            dsProofcategoryAllList.Clear()
            dr = dsProofcategoryAllList.Tables("tblProofCategory").NewRow
            dr.Item("ProofCategoryID") = 0
            dr.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofcategoryAllList.Tables("tblProofCategory").Rows.InsertAt(dr, 0)

            With cmbProofCategory
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                ' DisplayMember and ValueMember are set before DataSource, so the combo binds once
                ' with the correct columns. SelectedIndex 0 then picks Not Set.
                .DataSource = dsProofcategoryAllList.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With

            ' For save filter
            drProofFilt = dsProofCategoryFilter.Tables("tblProofCategory").NewRow
            drProofFilt.Item("ProofCategoryID") = 0
            drProofFilt.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofCategoryFilter.Tables("tblProofCategory").Rows.InsertAt(drProofFilt, 0)
            With cmbProofCategoryFilter
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                .DataSource = dsProofCategoryFilter.Tables("tblProofCategory")
                .SelectedIndex = 0

            End With


            ' Releasing the local references does not free the tables, because each combo still
            ' holds its own table as DataSource.
            dsProofCategoryFilter = Nothing
            dsProofcategoryAllList = Nothing

            dr = Nothing
            drProofFilt = Nothing
        Catch ex As Exception
            ' Errors here are shown and swallowed, so OnLoad continues with the remaining steps
            ' even if the category combos were not bound.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region 'Form

#End Region 'Private Methods

End Class
