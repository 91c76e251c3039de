' Builds the dealer maintenance form: loading, reloading and the postcode lookup. frmDealer_Load
' checks view/edit rights and reads system settings into form flags. It then loads lookups and
' dealer data and styles the grids, and finally snapshots every dealer DataSet once all loading
' and binding are done. AllowEditOtherDetails locks most tabs when the user lacks full edit
' rights. Reload repeats most of the loading and display steps without those rights checks.
' btnPostCode_Click opens an address search dialog and copies its first result into the address
' text boxes.
Option Compare Text

#Region "Imports"

Imports Calritro.View.Common
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Salestar.Reports
Imports System.Web.HttpUtility
Imports Guifreaks.NavigationBar
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


#End Region

Partial Public Class frmDealer
    Inherits frmBase

    ''' <summary>
    ''' Sets isFormLoading for the whole load and clears it after the Try block. If an exception is
    ''' caught, its message is shown and the flag is still cleared. The order of the loading calls
    ''' matters: lookup data and grid styles are set up before ListData and LoadData fill them.
    ''' </summary>
    Private Sub frmDealer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Text = Calritro.View.Common.mCommon.TranslateText("add new dealer", "")
        ' Other handlers can test isFormLoading to tell events raised while loading from real user
        ' edits.
        isFormLoading = True
        Try

            ' Set API Service ULR before user action
            Calritro.View.Common.Common.SetAPIServiceURL(APIServices.GetPostcodeInternationalInfo)
            Calritro.View.Common.Common.SetAPIServiceURL(APIServices.GetPostcodeInfo)
            'Check user rights     
            Dim bMessageShow As Boolean = False
            ' Because AndAlso is used, the form closes only when the user holds neither right 275
            ' nor right 128; either one is enough to continue.
            If Not mCommon.CheckUserRight(275, bMessageShow, False) AndAlso Not mCommon.CheckUserRight(128, bMessageShow, False) Then
                mCommon.MsgBox("You don't have right to view/edit dealer.", MsgBoxStyle.Information, "salestar connect")
                Me.Close()
            Else

                ' 111 - Display Name And Address Details in Full CAPS

                'Get setting value for display name and Address details full caps
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                    ' The first matching setting row's Value is converted with CType, so a stored
                    ' value that cannot become a Boolean throws and is reported by the Catch.
                    bDisplayNameAndAddressDetailsFullCAPS = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0)("Value"), Boolean)

                End If

                ' Upper-case entry is switched on for the name, address, city, state and
                ' organisation boxes only; other text boxes keep their normal casing.
                If bDisplayNameAndAddressDetailsFullCAPS Then
                    txtFirstName.CharacterCasing = CharacterCasing.Upper
                    txtLastName.CharacterCasing = CharacterCasing.Upper

                    txtPostCode.CharacterCasing = CharacterCasing.Upper
                    txtAddressLine1.CharacterCasing = CharacterCasing.Upper
                    txtAddressLine2.CharacterCasing = CharacterCasing.Upper
                    txtAddressLine3.CharacterCasing = CharacterCasing.Upper
                    txtAddressLine4.CharacterCasing = CharacterCasing.Upper
                    txtAddressLine5.CharacterCasing = CharacterCasing.Upper
                    txtCity.CharacterCasing = CharacterCasing.Upper
                    txtState.CharacterCasing = CharacterCasing.Upper

                    txtOrganisationName.CharacterCasing = CharacterCasing.Upper

                End If


                bNoteLoaded = False
                ' The flag is inverted: notes editing is restricted exactly when employee access
                ' 210 is not permitted. Later it drives txtComment.ReadOnly.
                bNoteEditRestricted = IIf(mCommon.EmployeeAccessPermited(210, False), False, True)

                ' Lookup lists load before the dealer record so combo boxes already have their
                ' sources when LoadData sets selected values.
                Call LoadAllLookupData()
                Call LoadAllData()
                Call SetSendMethodAndFormat()
                Call SetNetworkGridStyle()
                Call SetAddressGridStyles()
                Call CommunicationColumnStyle()
                Call GridInitialize()
                ' When ListData returns False, the rest of the load is skipped and the form keeps
                ' only what has been set up so far.
                If ListData() = False Then
                    Exit Sub
                End If
                Call LoadData()

                ' A miDealerID of 0 means a new dealer. It gets default settings and no delete
                ' button. For an existing approved dealer, the awaiting-approval label is hidden.
                If miDealerID = 0 Then
                    Call IniSettings()
                    btnCusDelete.Visible = False
                Else
                    btnCusDelete.Visible = True
                    If mbApproved = True Then
                        lblAwaitingApproval.Visible = False
                    End If
                End If

                ' Communication rows are bound here only when none were loaded. BindCommunication
                ' is called again, unconditionally, near the end of the load.
                If mdsContactComunication.Tables(0).Rows.Count <= 0 Then
                    Call BindCommunication()
                End If


                ' After this point ComunicationColumnChanging sees every column change made to the
                ' first communication table.
                AddHandler mdsContactComunication.Tables(0).ColumnChanging, AddressOf ComunicationColumnChanging
                If mdsAddress.Tables(0).Rows.Count <= 0 Then
                    Call BindAddress()

                End If
                iPreTabIndex = 0

                ToolTip1.SetToolTip(btnAddTimeStamp, "Add User & Time Stamp.")
                Call GetCompanyInfo()

                If mbUseBankInfoAutomation Then
                    btnBank.Visible = True

                Else
                    btnBank.Visible = False

                End If

                If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then
                    btnPostCode.Visible = True
                    btnAddressValidation.Visible = True
                Else
                    btnPostCode.Visible = False
                    btnAddressValidation.Visible = False

                End If


                ' A new dealer always starts as not on stop, with the Stop caption, tag and image.
                ' An existing dealer takes its stop state from setStopStatus.
                If miDealerID = 0 Then
                    tsSplitbtnStop.Text = Calritro.View.Common.mCommon.TranslateText("Stop", "")
                    tsSplitbtnStop.Tag = "Stop"
                    tsSplitbtnStop.Image = WinResourceFile.ss_sub_dealer_onstop
                    tsSplitbtnStop.TextImageRelation = TextImageRelation.ImageBeforeText
                    Onstop = False
                Else
                    setStopStatus()
                End If

                Call CreateAccountsGridColumnStyle(False)
                mCommon.GridStyling(dgvAccDetail) 'UI

                Call LoadAccData()
                mCommon.GridStyling(dgvOrderHistory) 'UI
                CreateOrderHistoryGridColumnStyle(False)

                ' The owner form's name picks which menus are hidden. Sale forms hide the sale
                ' menus, and the standard invoice settlement form hides the account link.
                Select Case SalestarOwner.Name

                    Case "frmSaleBase", "frmSaleB2B", "frmSaleCallCentre", "frmSaleDistribution"
                        tsMenuSale.Visible = False
                        tsmenuOpenSale.Visible = False

                    Case "frmSettleStandedInvoice"

                        lnkAccount.Visible = False

                End Select
                If mCommon.EmployeeAccessPermited(141, False) = False Then
                    lnkAccount.Visible = False
                End If

                ' Without right 128 at level 2, Save is disabled first. AllowEditOtherDetails may
                ' then switch it back on for the business tab, depending on rights 306 and 307.
                If Not frmUserRightsValidate.VerifyUserRight(128, 2, cSession.LogedInEmployeeID, False) Then
                    btnSave.Enabled = False
                    AllowEditOtherDetails()


                End If

                'Credit Limit edit option
                If mCommon.CheckUserRight(1045, bMessageShow, False) Then
                    ' With right 1045 the credit limit becomes editable with a white background.
                    ' Otherwise it stays read-only and btnAllowEdit is shown instead.
                    txtCreditLimit.ReadOnly = False
                    txtCreditLimit.BackColor = Color.White
                    btnAllowEdit.Visible = False
                Else  'Disable Credit Limit
                    txtCreditLimit.ReadOnly = True
                    btnAllowEdit.Visible = True
                End If
                ' Once a dealer is approved, the approval box is locked so it cannot be unchecked
                ' here.
                If chkApproved.Checked = True Then
                    chkApproved.Enabled = False
                End If

                ' Existing dealers get their customer data filled in. A new dealer's alternate
                ' reference simply starts as a copy of the reference text.
                If miDealerID > 0 Then
                    Call SetCustomerData()
                Else
                    txtAlternateRef.Text = txtReference.Text
                End If


                ' For an unapproved dealer, the first item in the sales drop-down is disabled.
                If chkApproved.Checked = False Then
                    tbSales.DropDownItems(0).Enabled = False
                End If

                Call OrderStatue()

                ' When the owner is a sale form, the active, approved and currency controls are
                ' locked. Currency is re-enabled at the transaction check below, so the same owner
                ' test is repeated after it.
                If TypeOf SalestarOwner Is frmSaleBase Then
                    chkActive.Enabled = False
                    chkApproved.Enabled = False
                    cmbCurrency.Enabled = False

                End If
                ' Without right 1062, the account manager combo is locked only once a manager is
                ' already assigned (SelectedValue > 0); an unassigned dealer can still have one
                ' chosen.
                If Not mCommon.CheckUserRight(1062, bMessageShow, False) Then
                    If cmbAccountManager.SelectedValue > 0 Then
                        cmbAccountManager.Enabled = False
                    Else
                        cmbAccountManager.Enabled = True
                    End If
                End If
                ' Setting 52 supplies sCRMurl. Appending "" turns a DBNull value into an empty
                ' string, and a missing row also gives an empty string.
                Dim drCRMurl As DataRow()
                drCRMurl = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=52")

                If drCRMurl.Length > 0 Then
                    sCRMurl = drCRMurl(0)("Value") & ""
                Else
                    sCRMurl = ""
                End If

                ' An empty URL disposes the tpCRM page, which removes it from the tab control for
                ' the rest of the form's life.
                If sCRMurl.Equals("") Then
                    tcCustomer.TabPages.Item("tpCRM").Dispose()
                End If
                ' Plain And evaluates both sides. For an existing dealer and right 128, the
                ' comment box follows bNoteEditRestricted but always gets a white background.
                If miDealerID <> 0 And mCommon.CheckUserRight(128, False, False) Then
                    txtComment.ReadOnly = bNoteEditRestricted
                    txtComment.BackColor = Color.White
                End If

                'Check user  rights on shifting to dealer delete button
                If Not frmUserRightsValidate.VerifyUserRight(1089, 2, cSession.LogedInEmployeeID, True) Then
                    ' Order matters here. tsSales takes tsDealerStop's old position before
                    ' tsDealerStop moves into the delete button's place, so each shifts left one
                    ' slot. For example, delete at 500 and stop at 600 leave tsSales at 598 and
                    ' tsDealerStop at 498.
                    btnCusDelete.Visible = False
                    mbDeletedCustomer = False
                    tsSales.Left = tsDealerStop.Left - 2
                    tsDealerStop.Left = btnCusDelete.Left - 2
                End If

                'Enable or Disable check box according to the check box value
                If chkSalestarDealer.Checked = True Then
                    ' The dealer login text boxes follow the checkbox's state as loaded, so they
                    ' match the saved value when the form opens.
                    Call EnableSalestarDealerTextboxes()
                Else
                    Call DisableSalestarDealerTextboxes()
                End If

                ' Setting 77 fills mbSharedAccount. It is left unchanged when the setting row is
                ' absent.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77").Length > 0 Then
                    mbSharedAccount = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77")(0)("Value"), Boolean)
                End If
                ' A new empty DataSet is always created, so the copy taken below works even when
                ' the shared manager list is never loaded.
                mdsSharedAccountManager = New DataSet
                If mbSharedAccount AndAlso mCommon.CheckUserRight(1062, bMessageShow, False) Then
                    chkSharedAccountManager.Visible = True
                    lblSharedAccountManager.Visible = True

                    ListCustomerSharedAccountManager()
                Else
                    chkSharedAccountManager.Visible = False
                    lblSharedAccountManager.Visible = False
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=79").Length > 0 Then
                    mbSystemSettingDealerReferencePrefix = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=79")(0)("Value"), Boolean)
                End If

                ' miFocusTab chooses which tab is shown when the form opens.
                tcCustomer.SelectTab(miFocusTab)
                Dim IsTransactionExist As Boolean = False

                ' When the dealer already has transactions, currency and the gross/net choice are
                ' locked. The three controls are first reset to enabled so a dealer without
                ' transactions can change them.
                IsTransactionExist = CheckCustomerTransactions(miDealerID)

                cmbCurrency.Enabled = True
                rdoGross.Enabled = True
                rdoNet.Enabled = True

                If IsTransactionExist = True Then
                    cmbCurrency.Enabled = False
                    rdoGross.Enabled = False
                    rdoNet.Enabled = False
                End If

                ' price calculation should not change when called from sales page. if need for changing price calculation is direct from settle non standard invoice 
                If TypeOf SalestarOwner Is frmSaleBase Then
                    ' This repeats the sale-form currency lock because it was undone by the reset
                    ' above.
                    cmbCurrency.Enabled = False
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                    mbCustomerFormatting = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0)("Value"), Boolean)
                End If

                ' Each validation flag is cleared only when its field already holds text. The
                ' flags are only ever set to False here; their starting values come from
                ' elsewhere.
                If txtFirstName.Text.Length > 0 Then
                    bFirstNameValidation = False
                End If

                If txtLastName.Text.Length > 0 Then
                    blastNameValidation = False
                End If

                ' With postcode automation on, every address validation flag is cleared whether or
                ' not the fields are filled. Without it, each flag is cleared only for non-empty
                ' fields.
                If mbUsePostCodeAutomation Then
                    bPostCodeValidation = False
                    bAddressLine1Validation = False
                    bAddressLine2Validation = False
                    bAddressLine3Validation = False
                    bAddressLine4Validation = False
                    bAddressLine5Validation = False
                    bCityValidation = False
                    bStateValidation = False
                Else
                    If txtPostCode.Text.Length > 0 Then
                        bPostCodeValidation = False
                    End If
                    If txtAddressLine1.Text.Length > 0 Then
                        bAddressLine1Validation = False
                    End If
                    If txtAddressLine2.Text.Length > 0 Then
                        bAddressLine2Validation = False
                    End If
                    If txtAddressLine3.Text.Length > 0 Then
                        bAddressLine3Validation = False
                    End If
                    If txtAddressLine4.Text.Length > 0 Then
                        bAddressLine4Validation = False
                    End If
                    If txtAddressLine5.Text.Length > 0 Then
                        bAddressLine5Validation = False
                    End If
                    If txtCity.Text.Length > 0 Then
                        bCityValidation = False
                    End If
                    If txtState.Text.Length > 0 Then
                        bStateValidation = False
                    End If
                End If


                Call BindCommunication()


                ' The copies are taken after all loading and binding, so they hold the dealer,
                ' contact, address, communication, network, type, shared manager and bank data as
                ' first shown. DataSet.Copy copies both structure and rows.
                mdsDealerCopy = mdsDealer.Copy()
                mdsContactCopy = mdsContact.Copy()
                mdsAddressCopy = mdsAddress.Copy()
                mdsContactComunicationCopy = mdsContactComunication.Copy()
                mdsDealerNerworkCopy = mdsDealerNerwork.Copy()
                mdsTypeCopy = mdsType.Copy()
                mdsSharedAccountManagerCopy = mdsSharedAccountManager.Copy()
                mdsBankCopy = mdsBank.Copy()
                ToolTip2.SetToolTip(btnPostCode, "Postcode Validation")

                ' The security group list is fetched with -1 and the session dealer code and kept
                ' in mdsUsrGroupList.
                mdsUsrGroupList = Calritro.View.Common.Common.oWS.SecurityGroupList_Secure(-1, cSession.DealerCode)

                ' When setting 1065 is true, GroupBox3, the login details group and
                ' chkSalestarDealer are hidden. Otherwise GroupBox3 and the checkbox are shown.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1065").Length > 0 Then
                    bAllowDealerLoginToMainSystem = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1065")(0)("Value"), Boolean)
                End If
                If bAllowDealerLoginToMainSystem = True Then
                    GroupBox3.Visible = False
                    grpSalestarlogindetails.Visible = False
                Else
                    GroupBox3.Visible = True
                End If

                If bAllowDealerLoginToMainSystem = True Then
                    chkSalestarDealer.Visible = False
                Else
                    chkSalestarDealer.Visible = True
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        ' This is reached after a normal finish, after the rights-failure close, and after a
        ' caught exception.
        isFormLoading = False
    End Sub

    ''' <summary>
    ''' Used when the user lacks edit right 128. On every tab except tpBusiness, each direct child
    ''' control is disabled first. Only the named containers and grids are then re-enabled, with
    ''' their add, select and proof buttons switched off again. Controls nested deeper inherit the
    ''' disabled state from their parent.
    ''' </summary>
    Private Sub AllowEditOtherDetails()
      

        ' Only direct children of each tab page are visited. Controls nested deeper follow their
        ' parent's Enabled state.
        For Each tab As TabPage In tcCustomer.TabPages
            If tab.Name <> "tpBusiness" Then
                For Each ctrl As Control In tab.Controls
                    ctrl.Enabled = False
                    ' Each child named in these lookups must exist in its container. The keyed
                    ' ControlCollection lookup returns Nothing for a missing name, and setting
                    ' Enabled on it would throw.
                    If ctrl.Name = "Panel13" Then
                        ctrl.Enabled = True
                        ctrl.Controls("btnNewAddress").Enabled = False
                        ctrl.Controls("btnSelectAddress").Enabled = False
                    End If
                    If ctrl.Name = "Panel7" Then
                        ctrl.Enabled = True
                        ctrl.Controls("Panel2").Controls("btnNewContact").Enabled = False
                        ctrl.Controls("Panel2").Controls("btnSelectContact").Enabled = False
                    End If
                    If ctrl.Name = "Panel15" Then
                        ctrl.Enabled = True
                        ctrl.Controls("btnProofDelete").Enabled = False
                        ctrl.Controls("Label25").Enabled = False
                        ctrl.Controls("Label71").Enabled = False
                        ctrl.Controls("txtProofName").Enabled = False
                        ctrl.Controls("cmbProofCategory").Enabled = False
                        ctrl.Controls("txtProofDescription").Enabled = False
                        ctrl.Controls("btnProofAcquire").Enabled = False
                        ctrl.Controls("btnProofBrowse").Enabled = False
                        ctrl.Controls("btnSaveToFolder").Enabled = False
                        ctrl.Controls("btnProofSaveAdd").Enabled = False
                    End If
                    If ctrl.Name = "dgvProof" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "btnFind" Then
                        ctrl.Enabled = True
                    End If
                    ' The comment box is enabled but read-only, so notes can still be read and
                    ' scrolled without being edited.
                    If ctrl.Name = "txtComment" Then
                        ctrl.Enabled = True

                        Dim AllowedToEdit As RichTextBox = DirectCast(ctrl, RichTextBox)
                        AllowedToEdit.ReadOnly = True
                    End If
                    If ctrl.Name = "Panel1" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "GroupBox9" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "btnHistory" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "ToolStrip1" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "Panel4" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "dgvOrderHistory" Then
                        ctrl.Enabled = True
                    End If
                    If ctrl.Name = "wbCrm" Then
                        ctrl.Enabled = True
                    End If
                Next
            Else
                ' The business branch walks the child controls of the first control on the tab at
                ' index 1. It does not walk the tab whose name was matched, so it relies on that
                ' tab being at index 1.
                For Each ctrl As Control In tcCustomer.TabPages(1).Controls(0).Controls
                    ' Right 306 enables GroupBox4, the self-bill policy combo and its label; right
                    ' 307 enables GroupBox3. Either one re-enables Save, which the caller had
                    ' disabled. Every other control on that panel is disabled.
                    If (ctrl.Name = "GroupBox4" Or ctrl.Name = "cmbSelfBillPolicy" Or ctrl.Name = "Label56") And mCommon.CheckUserRight(306, False, False) Then
                        ctrl.Enabled = True
                        btnSave.Enabled = True
                    ElseIf ctrl.Name = "GroupBox3" And mCommon.CheckUserRight(307, False, False) Then
                        ctrl.Enabled = True
                        btnSave.Enabled = True
                    Else
                        ctrl.Enabled = False

                    End If

                Next

            End If
        Next


    End Sub

    ''' <summary>
    ''' Rebuilds the form from the data source without the rights checks, settings reads or
    ''' snapshots that the load performs. Grid styles are set before the lookups, and ListData's
    ''' result is ignored. Errors are shown as a message and the rest of the reload is skipped.
    ''' </summary>
    Public Sub Reload()
        Try
            Call CommunicationColumnStyle()
            Call SetNetworkGridStyle()
            Call SetAddressGridStyles()
            Call LoadAllLookupData()
            Call LoadAllData()
            ' Unlike the load, a False result here does not stop the reload.
            Call ListData()
            Call LoadData()

            If miDealerID = 0 Then
                Call IniSettings()
                btnCusDelete.Visible = False
            Else
                btnCusDelete.Visible = True
                ' Reads the first dealer row, so an existing dealer must have one. A non-rejected
                ' dealer gets the stop, sales and despatch controls shown again.
                If Not mdsDealer.Tables(0).Rows(0)("bRejected") Then
                    tsDealerStop.Visible = True
                    tsSales.Visible = True
                    btnDespatch.Visible = True
                End If
                ' The awaiting-approval label is shown only when the dealer is neither approved
                ' nor marked rejected on the form.
                If mbApproved = True OrElse chkReject.Checked = True Then
                    lblAwaitingApproval.Visible = False
                Else
                    lblAwaitingApproval.Visible = True
                End If
            End If
            If mdsContactComunication.Tables(0).Rows.Count <= 0 Then
                Call BindCommunication()
                Call BindContactCommunication()

            End If

            ' The handler is attached again on each reload, in addition to the one attached at
            ' load.
            AddHandler mdsContactComunication.Tables(0).ColumnChanging, AddressOf ComunicationColumnChanging
            If mdsAddress.Tables(0).Rows.Count <= 0 Then
                Call BindAddress()

            End If
            iPreTabIndex = 0

            ToolTip1.SetToolTip(btnAddTimeStamp, "Add User & Time Stamp.")
            Call GetCompanyInfo()

            If mbUseBankInfoAutomation Then
                btnBank.Visible = True

            Else
                btnBank.Visible = False

            End If

            If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then
                btnPostCode.Visible = True
                btnAddressValidation.Visible = True
            Else
                btnPostCode.Visible = False
                btnAddressValidation.Visible = False

            End If


            If miDealerID = 0 Then
                tsSplitbtnStop.Text = Calritro.View.Common.mCommon.TranslateText("Stop", "")
                tsSplitbtnStop.Tag = "Stop"
                tsSplitbtnStop.Image = WinResourceFile.ss_sub_dealer_onstop
                tsSplitbtnStop.TextImageRelation = TextImageRelation.ImageBeforeText
                Onstop = False
            Else
                setStopStatus()
            End If

            Call CreateAccountsGridColumnStyle(False)
            mCommon.GridStyling(dgvAccDetail)

            mCommon.GridStyling(dgvOrderHistory)

            ' BindOtherDetails runs last, after the grids are styled.
            Call BindOtherDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Checks the postcode, and for international lookups the country and service URL, before
    ''' opening the search dialog. The first address returned replaces the address fields. An empty
    ''' result shows the message held in the second result table instead.
    ''' </summary>
    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Dim frmpostcodesearch As frmAddressSearch
        Dim drPostCode As DataRow

        Try

            If txtPostCode.Text.Trim = "" Then
                mCommon.MsgBox("Please enter post code.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If mbUsePostCodeInternationalAutomation Then     'If postcode international automation true then country is compulsary. If no country selected then can not proceed to the address validation

                ' A selected value of "" or "0" counts as no country. International lookups need
                ' the country's ISO code, which is looked up next.
                If cmbCountry.SelectedValue.ToString = "" Or cmbCountry.SelectedValue.ToString = "0" Then
                    mCommon.MsgBox("Please select a country.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If msPostCodeInternationalServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code international service URL is missing.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                ' Takes the ISO code from the session country list by CountryID. If no row
                ' matches, indexing (0) throws and the Catch shows the error.
                countryISOCode = cSession.CountryList.Tables(0).Select("CountryID=" & cmbCountry.SelectedValue.ToString)(0)("CountryISOCode").ToString

            End If
            If mbUsePostCodeAutomation Then
                If msPostCodeServiceAddress & "" = "" Then
                    mCommon.MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If

            ' Both options can be on together, in which case both sets of credentials are passed
            ' to the dialog.
            If mbUsePostCodeAutomation Or mbUsePostCodeInternationalAutomation Then

                frmpostcodesearch = New frmAddressSearch

                With frmpostcodesearch
                    .Postcode = txtPostCode.Text

                    'If Postcode international option is enabled, UK postcde servie won't be called.
                    If mbUsePostCodeAutomation Then
                        ' Only the credentials of the enabled services are set; the other
                        ' properties keep the dialog's defaults.
                        .PostCodeAccountCode = msPostCodeAccountCode
                        .PostCodeLicenceNumber = msPostCodeLicenceNumber
                        .PostCodeServiceAddress = msPostCodeServiceAddress
                        .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    End If

                    If mbUsePostCodeInternationalAutomation Then
                        .Countrycode = countryISOCode
                        .PostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                        .PostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                        .PostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                        .PostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier
                    End If

                    .SalestarOwner = Me
                    ' ShowDialog is modal, so AddressDataSet is read only after the user closes
                    ' the search form.
                    .ShowDialog()
                    If Not .AddressDataSet Is Nothing Then
                        If Not .AddressDataSet.Tables(0) Is Nothing Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                drPostCode = .AddressDataSet.Tables(0).Rows(0)
                                ' Only the first row is used. Appending "" turns DBNull into an
                                ' empty string before UCase and the assignments.
                                txtPostCode.Text = UCase(drPostCode("PostCode") & "")
                                txtHouseName.Text = drPostCode("BuildingName") & ""
                                txtAddressLine1.Text = drPostCode("BuildingNumber") & ""
                                txtAddressLine2.Text = drPostCode("BuildingFlat") & ""
                                ' Name and descriptor are joined with a space. For example, "Mill"
                                ' and "Lane" give "Mill Lane", while two empty values leave a
                                ' single space.
                                txtAddressLine3.Text = drPostCode("DependentThoroughfareName") & " " & drPostCode("DependentThoroughfareDescriptor") & ""
                                txtAddressLine4.Text = drPostCode("ThoroughfareName") & " " & drPostCode("ThoroughfareDescriptor") & ""
                                txtAddressLine5.Text = drPostCode("Line5") & ""
                                txtCity.Text = drPostCode("PostTown") & ""
                                txtState.Text = drPostCode("County") & ""
                                ' An existing organisation name is overwritten only when the
                                ' lookup returns a non-blank one.
                                If CStr(drPostCode("OrganisationName") & "").Trim <> "" Then
                                    txtOrganisationName.Text = drPostCode("OrganisationName") & ""
                                End If

                            Else
                                ' With no address rows, the text in the second column of the
                                ' second table's first row is shown as the message.
                                If Not .AddressDataSet.Tables(1) Is Nothing Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                        mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, "salestar connect")

                                    End If
                                End If
                            End If
                        End If
                    End If

                End With
                ' The dialog is disposed after its result has been copied. An exception before
                ' this point goes straight to the Catch.
                frmpostcodesearch.Dispose()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


End Class
