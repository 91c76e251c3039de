' Sets up the connection wizard form when it loads. OnLoad reads company, channel and system
' settings from the session and checks user rights. It loads lookup and proof data, rebuilds the
' tab pages in a fixed order, then restores the state of a connection being edited. It reads the
' flags and tables declared below to decide whether the form serves a new, layaway or existing
' connection, which credit-check controls are usable and which products stay selectable.
' LoadAllLookups, LoadProofCategoryAndProofFieldData and PopulateProofCategory run from OnLoad in
' that order, and the last one reads the proof categories stored by the second. Option Compare
' Text makes string comparisons with = and <> in this file case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports CrystalDecisions.ReportSource
Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.MediaEngine
Imports Calritro.View.Commission
Imports mCommon = Calritro.View.Common.Common
Imports Calritro.View.Common.wsRetailSale
Imports Calritro.View.Common.wsFutureVersion
Imports System.Text.RegularExpressions
Imports Calritro.PDFGenarator
Imports Calritro.View.Sale
Imports Spire.Pdf

Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

#Region "Properties"

#Region "private"

    ''' <summary>
    ''' holds flags if connection is being edited
    ''' </summary>
    ''' <remarks></remarks>
    Private bIsEditConnection As Boolean

    ''' <summary>
    ''' holds flags to make few fields mendatory in retail
    ''' </summary>
    ''' <remarks></remarks>
    Private bRetailMAndetoryFieldValidationRequired As Boolean

    ''' <summary>
    ''' holds flags if Name and Address details are to be DisplayNameAndAddressDetailsFullCAPS
    ''' </summary>
    ''' <remarks></remarks>
    Private bDisplayNameAndAddressDetailsFullCAPS As Boolean

    ''' <summary>
    ''' holds ID of connection being edited
    ''' </summary>
    ''' <remarks></remarks>
    Private iConnectionID As Integer

    ''' <summary>
    ''' Zero means no customer is attached: OnLoad then puts the customer panel in screen mode 0 and
    ''' hides the extra address info; any other value selects mode 1 and locks the edit button.
    ''' </summary>
    Private iCustomerID As Integer

    ''' <summary>
    ''' holds max size of proof preview pic
    ''' </summary>
    ''' <remarks></remarks>
    Private sizePreviewMaxSize As Size

    ''' <summary>
    ''' Set from the right to view GP in OnLoad and used there to show or hide lblGP.
    ''' </summary>
    Private bDisplayGP As Boolean

    ''' <summary>
    ''' if true user wants to see multi handset screen
    ''' </summary>
    ''' <remarks></remarks>
    Private bShowHandsetTariffMatrix As Boolean

    ''' <summary>
    ''' holds if Customer/Bank details can be changed by user
    ''' </summary>
    ''' <remarks></remarks>
    Private bAllowEditBankDetail As Boolean

#End Region

#Region "public properties"

    ''' <summary>
    ''' Rows are looked up by ConnectionID; the matching row gives the connection type, prepay flag,
    ''' phone number and credit check ID read in OnLoad.
    ''' </summary>
    Private dtConnection As DataTable
    ''' <summary>
    ''' Looked up by the CreditCheckID of the connection row to find whether the stored credit check
    ''' was manual; it must be set whenever a matching connection row exists and the tariff process
    ''' is 11 or 13.
    ''' </summary>
    Private dtCreditCheck As DataTable
    ''' <summary>
    ''' When this row is present and dtConnection has current rows, OnLoad disables customer search
    ''' and edit so the attached customer cannot be swapped.
    ''' </summary>
    Private drSaleCustomer As DataRow
    ''' <summary>
    ''' Loaded from system setting 95 near the end of OnLoad; stays False when that setting row is
    ''' absent.
    ''' </summary>
    Private mbCustomerFormatting As Boolean
    ''' <summary>
    ''' Loaded from system setting 103; stays False when that setting row is absent.
    ''' </summary>
    Private bCustomerMandetoryFieldValidation As Boolean
    ''' <summary>
    ''' Loaded from system setting 55; stays False when that setting row is absent.
    ''' </summary>
    Private bMobilePhoneEmailMandetory As Boolean
    ''' <summary>
    ''' Receives the selected tab index once OnLoad has rebuilt the tab pages.
    ''' </summary>
    Private tpPreviousTabPage As TabPages
    ''' <summary>
    ''' Receives the name of the tab selected once the tab pages are rebuilt.
    ''' </summary>
    Private tpPreviousTabPageNew As String
    ''' <summary>
    ''' Only the values 11 and 13 open up the credit-check part of OnLoad; any other value disables
    ''' the manual credit-check box.
    ''' </summary>
    Dim intTariffEbusinessProcessID As Integer
    ''' <summary>
    ''' The value 11 lets a stored phone number switch the form into manual credit-check mode, and
    ''' the Retail value hides the credit card, existing mobile and existing customer sections of
    ''' the customer panel.
    ''' </summary>
    Private intEBusinessProcessID As Integer
    ''' <summary>
    ''' Raised only for the moment OnLoad ticks the manual credit-check box and cleared straight
    ''' after, so other code can tell that the tick came from loading rather than from the user.
    ''' </summary>
    Private bIsEditModeLoad As Boolean
    'Used for Getprice
    Private bCheckStatus As Boolean
    ''' <summary>
    ''' Set to True by OnLoad whenever the connection type falls back to ALL.
    ''' </summary>
    Private bIsNewConnection As Boolean
    'used For Editing
    Private dtProduct As DataTable
    ''' <summary>
    ''' A non-empty array makes OnLoad re-run the handset and tariff filters on dtProduct.
    ''' </summary>
    Private iTrackableItemIDs() As Integer
    ''' <summary>
    ''' A non-empty value selects the second credit status entry and is copied into the notes box.
    ''' </summary>
    Private strCreditClass As String
    ''' <summary>
    ''' When True, OnLoad calls GetPrice before it looks at dsTariffAndOptions, so checkOffers is
    ''' still False during that call.
    ''' </summary>
    Private bCallGetPrice As Boolean

    'when preference settings is loaded with offers we'll  set this to true, so that Get Price assigns 
    'the offers on the products themselves and not prompt user to open the offers screen
    Private checkOffers As Boolean
    ''' <summary>
    ''' Presence of a tblFetchOffer table here switches checkOffers on at the end of loading.
    ''' </summary>
    Private dsTariffAndOptions As DataSet
    ''' <summary>
    ''' Holds the proof type array bound to cmbProofType, with the Not Set entry at index 0.
    ''' </summary>
    Private ptArrGlobal() As ReferenceData

    ''' <summary>
    ''' Holds a copy of the tblProofCategory rows from the proof service; PopulateProofCategory
    ''' derives both category combos from it.
    ''' </summary>
    Private dsProofCategory As DataSet
    ''' <summary>
    ''' Holds a copy of the tblProofFieldValue rows, kept even when that table is empty.
    ''' </summary>
    Private dsProofFieldValue As DataSet

    ''' <summary>
    ''' With a stored connection ID, True keeps the form editable instead of calling
    ''' DisableAllControls.
    ''' </summary>
    Private mbLayawaySale As Boolean
    ''' <summary>
    ''' May be preset by the caller; OnLoad overwrites it from the connection row when one exists,
    ''' keeps UPGRADE when none does, and otherwise sets ALL.
    ''' </summary>
    Public tConnectionType As mCommon.ConnectionTypes
    ''' <summary>
    ''' Used for upgrades with no stored connection row to find the handset that matches the
    ''' incoming tariff.
    ''' </summary>
    Public intMainTariffID As Integer
    ''' <summary>
    ''' When True, OnLoad shows the trackable numbers after the product filters have run.
    ''' </summary>
    Private bshwTrackableNos As Boolean

#End Region

#End Region

#Region "Controls"

    ''' <summary>
    ''' OnLoad empties this control and re-adds its pages as customer, product, credit check,
    ''' bolt-ons and proofs, so the customer page comes first.
    ''' </summary>
    Friend WithEvents tcConectionWizard As System.Windows.Forms.TabControl
    Friend WithEvents tpgProduct As System.Windows.Forms.TabPage
    Friend WithEvents tpgCustomer As System.Windows.Forms.TabPage
    Friend WithEvents tpgCreditCheck As System.Windows.Forms.TabPage
    Friend WithEvents tpgBoltons As System.Windows.Forms.TabPage
    Friend WithEvents tpgProofs As System.Windows.Forms.TabPage
    Friend WithEvents txtNumberOfConnectionsRequired As System.Windows.Forms.TextBox
    Friend WithEvents optDirectDebit As System.Windows.Forms.RadioButton
    Friend WithEvents optInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents chkManualCreditCheckWithoutConnect As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cmbCreditStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreditCheck As System.Windows.Forms.Button
    Public WithEvents cmbTariffSearch As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPhoneSearch As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSIM As System.Windows.Forms.ComboBox
    Friend WithEvents chkRegisterConAuto As System.Windows.Forms.CheckBox
    Friend WithEvents txtSelectedSIM As System.Windows.Forms.TextBox
    Friend WithEvents dtpConnectionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtRePhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents chkProofShowPrevious As System.Windows.Forms.CheckBox
    Friend WithEvents cmbProofCategoryFilter As System.Windows.Forms.ComboBox
    Friend WithEvents btnProofFilter As System.Windows.Forms.Button
    Friend WithEvents lnkSrchPrevious As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbProofCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProofType As System.Windows.Forms.ComboBox
    Friend WithEvents picProofPreview As System.Windows.Forms.PictureBox
    Friend WithEvents UcCustomerPanel2 As Calritro.View.UserControls.ucCustomerPanel

#End Region

#Region "Form Load Functions"

    ''' <summary>
    ''' Loads the form in a fixed order: settings and rights, lookups and proof data, customer panel
    ''' mode, tab pages, credit-check state, connection type, product filters and finally the saved
    ''' selections of an edited connection. Any exception stops the remaining steps and shows the
    ''' message in upper case.
    ''' </summary>
    Private Sub OnLoad()

        Try

            ' --- set title with customer name ans addresssss
            LoadProductDropDownsOnLoad()

            ' The title is set here only for a new connection.
            If bIsEditConnection = False Then
                SetTitleOnLoad()
            End If

            'Proof controls
            Dim bProofFunctionality As Boolean = False

            ' Right 1022 decides together whether the previous-proof checkbox, proof filter button
            ' and previous-search link are usable.
            bProofFunctionality = mCommon.CheckUserRight(1022, bProofFunctionality)
            Me.chkProofShowPrevious.Enabled = bProofFunctionality
            Me.btnProofFilter.Enabled = bProofFunctionality
            Me.lnkSrchPrevious.Enabled = bProofFunctionality

            ' A null SearchCustomerFirst counts as False; when it is True, a new connection starts
            ' with the customer edit button disabled.
            Dim bCustomerAlreadyValidated As Boolean = CBool(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")), False, cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")))
            ' Setting 57 controls whether shortcuts such as paste work in the phone re-entry box;
            ' a null value enables them and a missing row leaves the designer default.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57").Length > 0 Then
                Dim drSystemSetting As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57")(0)
                txtRePhoneNo.ShortcutsEnabled = CBool(If(IsDBNull(drSystemSetting("Value")), True, CBool(drSystemSetting("Value"))))
            End If

            'check if user have rights to save connection when mandetory fields are blank
            If Not (cSession.ChannelList Is Nothing) AndAlso cSession.ChannelList.Tables("tblChannel").Rows.Count > 0 Then
                'Just required RETAIL validations.
                Dim drRows() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & SalesChannel.Retail)
                If drRows.Length > 0 Then
                    ' A null bValidateMandatoryFields counts as False, so mandatory retail
                    ' validation is switched on only by an explicit true value on the Retail
                    ' channel row.
                    If CBool(IIf(IsDBNull(drRows(0)("bValidateMandatoryFields")), 0, drRows(0)("bValidateMandatoryFields"))) = True Then
                        bRetailMAndetoryFieldValidationRequired = True
                    End If
                End If
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                bDisplayNameAndAddressDetailsFullCAPS = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0)("Value"))
            End If
            If bDisplayNameAndAddressDetailsFullCAPS = True Then
            End If
            ' PopulateProofCategory reads the categories stored by the previous call and asks the
            ' service for them again only if none were stored.
            Call LoadAllLookups()
            Call LoadProofCategoryAndProofFieldData()
            Call PopulateProofCategory()
            If bIsEditConnection = False Then
                If bCustomerAlreadyValidated = True Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                Else
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = True
                End If
            End If

            ' A new connection starts with credit checking and automatic registration disabled.
            If bIsEditConnection = False Then
                btnCreditCheck.Enabled = False
            End If
            If bIsEditConnection = False Then
                chkRegisterConAuto.Enabled = False
            End If
            GetCompanyInfoforpostcode()
            ' With no customer the panel shows an empty customer screen; with a customer it shows
            ' the existing one read-only, and the history link is hidden in both cases.
            If iCustomerID = 0 Then
                UcCustomerPanel2.SetCustomerScreen(0)
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.HideAddressMoreInfo = True
                UcCustomerPanel2.lnklblCustomerHistory.Visible = False
            Else
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.SetCustomerScreen(1)
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                UcCustomerPanel2.HideAddressMoreInfo = False
                UcCustomerPanel2.lnklblCustomerHistory.Visible = False
            End If
            sizePreviewMaxSize = picProofPreview.Size ' keep max size of image preview

            'If preference settings is loaded with offers we'll  set this to true, so that Get Price assigns the offers on the products themselves 
            'and not prompt user to open the offers screen
            checkOffers = False

            'Check if Price is to be shown
            bDisplayGP = frmUserRightsValidate.VerifyUserRight(UserRightsConst.DEAL_TRANSACTION, UserRights.RIGHT_TO_VIEW_GP, cSession.LogedInEmployeeID)

            Me.lblGP.Visible = bDisplayGP

            ' A new connection pushes its connection date to the owning sale or retail form;
            ' owners of other types are left unchanged.
            If bIsEditConnection = False Then
                If TypeOf (Me.CalritroOwner) Is frmSale Then
                    CType(Me.CalritroOwner, frmSale).dtpDateTime.Value = dtpConnectionDate.Value
                ElseIf TypeOf (Me.CalritroOwner) Is frmRetailNew Then
                    CType(Me.CalritroOwner, frmRetailNew).SaleOrderDate = dtpConnectionDate.Value

                End If
            End If
            Me.tcConectionWizard.SuspendLayout()

            ' The focus goes to the tab strip first: under Mono, removing the page that holds the
            ' focused control makes the emptied strip select a page it no longer has.
            Me.ActiveControl = Me.tcConectionWizard
            Me.tcConectionWizard.TabPages.Clear()
            ' This order defines which page sits first, and the selected index and name read
            ' further down reflect it.
            Me.tcConectionWizard.TabPages.AddRange(New System.Windows.Forms.TabPage() {tpgCustomer, tpgProduct, tpgCreditCheck, tpgBoltons, tpgProofs})

            Me.tcConectionWizard.ResumeLayout(True)

            If bShowHandsetTariffMatrix = True Then
                ShowHandsetTariffMatrix(0, True)
            End If

            ' The right to amend bank account details is handed to the customer panel, which
            ' enables or disables its bank fields from it.
            bAllowEditBankDetail = frmUserRightsValidate.VerifyUserRight(UserRightsConst.SALES_AMEND_BANK_ACC_DETAILS, UserRights.RIGHT_TO_EDIT, cSession.LogedInEmployeeID)
            Me.UcCustomerPanel2.DesableBankDetail(bAllowEditBankDetail)

            If AllowViewProofs = False Then
            End If

            ' A stored non-layaway connection becomes read-only. Layaway and new connections take
            ' the same path: when current connection rows and a sale customer both exist, only
            ' customer search and edit are locked.
            If iConnectionID > 0 And mbLayawaySale = False Then
                DisableAllControls(False)
            ElseIf iConnectionID > 0 Then ' if layaway sale

                ' An empty filter with CurrentRows counts the rows that are not deleted.
                If Not dtConnection Is Nothing AndAlso dtConnection.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows).Length > 0 Then ''IsEditConnection 
                    If Not drSaleCustomer Is Nothing Then
                        Me.UcCustomerPanel2.btnCustomerSearch.Enabled = False
                    End If
                    If Not drSaleCustomer Is Nothing Then
                        Me.UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                    End If
                End If

            Else
                If Not dtConnection Is Nothing AndAlso dtConnection.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows).Length > 0 Then ''IsEditConnection 
                    If Not drSaleCustomer Is Nothing Then
                        Me.UcCustomerPanel2.btnCustomerSearch.Enabled = False
                    End If
                    If Not drSaleCustomer Is Nothing Then
                        Me.UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                    End If
                End If
            End If

            FillOtherProductToProductSerach(ProductSearchTypes.All)

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                mbCustomerFormatting = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0)("Value"))
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value"))
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                bMobilePhoneEmailMandetory = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0)("Value"))
            End If
            tpPreviousTabPage = tcConectionWizard.SelectedIndex
            tpPreviousTabPageNew = tcConectionWizard.SelectedTab.Name
            UcCustomerPanel2.HideAddressBankTab = False ' don't hide the payment as visa cards need payment details

            'only if price included
            If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then

                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    CheckPreviousCreditCheckResult()
                End If

                If Me.tConnectionType = ConnectionTypes.UPGRADE Then
                    btnCreditCheck.Enabled = False
                End If

                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    'to capture ConnectionData with no credit stored by ID
                    Dim drConnectionWithNoCredit() As DataRow
                    Dim strPhoneNumber As String ' to check if connection has phone number to enable creditcheck when selecting credit 

                    ' For process 11 a stored phone number on the connection row puts the form
                    ' into manual credit-check mode, with credit controls and the phone box
                    ' enabled but the credit check button off.
                    If intEBusinessProcessID = 11 Then
                        drConnectionWithNoCredit = dtConnection.Select("ConnectionId=" & iConnectionID)
                        If Not drConnectionWithNoCredit Is Nothing AndAlso drConnectionWithNoCredit.Length > 0 Then
                            ' A null phone number becomes an empty string, which leaves the form
                            ' out of manual mode.
                            strPhoneNumber = IIf(IsDBNull(drConnectionWithNoCredit(0)("PhoneNumber")), "", drConnectionWithNoCredit(0)("PhoneNumber"))

                            If strPhoneNumber.ToString.Length > 0 Then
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

                    ' A second route into manual mode applies to any process 11 or 13 connection
                    ' whose stored credit check was marked manual; both routes may run, with the
                    ' same result.
                    Dim dr() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)
                    Dim iCreditCheck As Integer

                    If dr.Length > 0 Then
                        ' A null CreditCheckID leaves iCreditCheck at 0, so the lookup below
                        ' matches only a credit check row whose ID is 0.
                        If Not IsDBNull(dr(0)("CreditCheckID")) Then iCreditCheck = CType(dr(0)("CreditCheckID"), Integer)
                        Dim drArr() As DataRow = dtCreditCheck.Select("CreditCheckID = " & iCreditCheck)

                        If drArr.Length > 0 Then
                            Dim bIsManual As Boolean = IIf(IsDBNull(drArr(0)("IsManual")), "False", drArr(0)("IsManual"))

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
            ' The stored type and prepay flag map as: 1 and not prepay to NEW_, 2 to UPGRADE, 3 to
            ' MIGRATE, 1 and prepay to PREPAY; any other pair, for example 2 and prepay, falls
            ' back to ALL and marks the connection as new.
            If Not dtConnection Is Nothing AndAlso dtConnection.Select("ConnectionID = " & iConnectionID).Length > 0 Then
                Dim iConnectionTypeID As Integer = CType(dtConnection.Select("ConnectionID = " & iConnectionID)(0)("ConnectionTypeID"), Integer)
                Dim bPrepay As Boolean = CType(dtConnection.Select("ConnectionID = " & iConnectionID)(0)("bPrePay"), Boolean)
                If iConnectionTypeID = 1 And bPrepay = False Then
                    tConnectionType = ConnectionTypes.NEW_

                ElseIf iConnectionTypeID = 2 And bPrepay = False Then
                    tConnectionType = ConnectionTypes.UPGRADE

                ElseIf iConnectionTypeID = 3 And bPrepay = False Then
                    tConnectionType = ConnectionTypes.MIGRATE
                ElseIf iConnectionTypeID = 1 And bPrepay = True Then
                    tConnectionType = ConnectionTypes.PREPAY
                Else
                    'by default set to all
                    tConnectionType = ConnectionTypes.ALL
                    bIsNewConnection = True
                End If
            Else
                If tConnectionType = ConnectionTypes.UPGRADE Then
                    tConnectionType = ConnectionTypes.UPGRADE
                    ' we want handsets related to incoming handset only
                    If intMainTariffID > 0 Then
                        Dim strNetworkSupplierProductCode As String = ""
                        Dim drCurrentTariffs() As DataRow = dtProduct.Select("productid =" & intMainTariffID)

                        If Not drCurrentTariffs Is Nothing AndAlso drCurrentTariffs.Length > 0 Then

                            strNetworkSupplierProductCode = drCurrentTariffs(0)("Networksupplierproductcode")
                            If strNetworkSupplierProductCode.Length > 0 Then
                                ' The code is placed inside single quotes in the filter
                                ' expression.
                                Dim drCurrentHandsets() As DataRow = dtProduct.Select("Networksupplierproductcode = '" & strNetworkSupplierProductCode & "' And ConnectionTypeID = 2 And bprepay =0")

                                If Not drCurrentHandsets Is Nothing AndAlso drCurrentHandsets.Length > 0 Then
                                    Dim intHandsetID As Integer = drCurrentHandsets(0)("productid")

                                    If intHandsetID > 0 Then
                                        Dim CurrentHandset(0) As Integer
                                        CurrentHandset(0) = intHandsetID

                                        ProductIDs = CurrentHandset
                                        Call DisplayTrackableNumbers()
                                    End If
                                End If
                            End If
                        End If
                    End If

                Else
                    'by default set to all
                    tConnectionType = ConnectionTypes.ALL
                    bIsNewConnection = True
                End If
            End If

            Select Case intEBusinessProcessID

                Case EBusinessModels.Retail

                    Me.UcCustomerPanel2.HideCreditCard = True
                    Me.UcCustomerPanel2.HideExistingMobile = True
                    Me.UcCustomerPanel2.HideExistingCustomer = True

            End Select

            ' A non-empty credit class selects the second credit status entry, index 0 being Not
            ' Set, and is written into the notes.
            If Not strCreditClass Is Nothing Then
                If strCreditClass <> "" Then
                    cmbCreditStatus.SelectedIndex = 1
                    txtNotes.Text = strCreditClass
                End If
            End If

            If bCallGetPrice = True Then
                GetPrice()
            End If
            If dsTariffAndOptions IsNot Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    checkOffers = True
                End If
            End If

            Dim strDefaultPaymentBy As String
            ' A missing registry value returns Nothing and leaves both payment options as they
            ' are; values matching neither payment type do the same.
            strDefaultPaymentBy = My.Computer.Registry.GetValue(cSession.calritroRegistry, "CreditCheckPaymentBy", Nothing)
            If Not strDefaultPaymentBy Is Nothing Then
                If strDefaultPaymentBy = mCommon.PaymentTypeCOD.Invoice Then
                    optInvoice.Checked = True
                ElseIf strDefaultPaymentBy = mCommon.PaymentTypeCOD.DirectDebit Then
                    optDirectDebit.Checked = True
                End If
            End If
            ' Connections with an overridden handset-tariff pair skip the filters. Otherwise an
            ' edited connection, or one carrying trackable item IDs, has its handset and tariff
            ' lists rebuilt from dtProduct with the restrictions removed; when both hold, the
            ' filters run twice.
            Dim bHandSetTariffOverridenConnection As Boolean = IsHandSetTariffOverridenConnection()
            If bHandSetTariffOverridenConnection = False Then
                If Me.bIsEditConnection = True Then
                    Call FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(Me.dtProduct))
                    Call FilterTariffsByConnectionDefintions(RemoveTariffRestriction(Me.dtProduct))
                End If

                If Not (Me.iTrackableItemIDs Is Nothing) AndAlso Me.iTrackableItemIDs.Length > 0 Then

                    Call FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(Me.dtProduct))
                    Call FilterTariffsByConnectionDefintions(RemoveTariffRestriction(Me.dtProduct))
                End If


            End If

            If bshwTrackableNos = True Then
                Call DisplayTrackableNumbers()

            End If

            ' The Tag of each search combo must hold the saved Product. If filtering removed that
            ' product from the combo's view, a row with its name and ID is copied from dtProduct
            ' into the view so that SelectedValue can still select it.
            If bIsEditConnection = True Then

                Dim oProdSearchData As Product = CType(cmbTariffSearch.Tag, Product)
                Dim dvTariffSearch As DataView = cmbTariffSearch.DataSource
                If dvTariffSearch IsNot Nothing Then
                    ' Find searches on the sort key, so the view is sorted by ProductID first; a
                    ' negative result means the product is not in the view.
                    dvTariffSearch.Sort = "ProductID"
                    Dim iRowIndex As Integer = dvTariffSearch.Find(oProdSearchData.pProductID)
                    If iRowIndex < 0 Then
                        Dim drProdSearch As DataRow
                        If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                            Dim drProdSearchArray() As DataRow = dtProduct.Select(String.Format("ProductID={0}", oProdSearchData.pProductID))
                            If drProdSearchArray IsNot Nothing AndAlso drProdSearchArray.Length > 0 Then drProdSearch = drProdSearchArray(0)
                        End If
                        If drProdSearch IsNot Nothing Then
                            Dim oDrv As DataRowView = dvTariffSearch.AddNew()
                            oDrv.BeginEdit()
                            oDrv("Name") = drProdSearch("Name")
                            oDrv("ProductID") = drProdSearch("ProductID")
                            oDrv.EndEdit()
                            cmbTariffSearch.DataSource = dvTariffSearch
                            cmbTariffSearch.DisplayMember = "Name"
                            cmbTariffSearch.ValueMember = "ProductID"
                        End If
                    End If
                End If
                cmbTariffSearch.SelectedValue = oProdSearchData.pProductID

                Dim oPhoneSearchData As Product = CType(cmbPhoneSearch.Tag, Product)
                Dim dvPhoneSearch As DataView = cmbPhoneSearch.DataSource
                If dvPhoneSearch IsNot Nothing Then
                    dvPhoneSearch.Sort = "ProductID"
                    Dim iRowIndex As Integer = dvPhoneSearch.Find(oPhoneSearchData.pProductID)
                    If iRowIndex < 0 Then
                        Dim drPhoneSearch As DataRow
                        If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                            Dim drPhoneSearchArray() As DataRow = dtProduct.Select(String.Format("ProductID={0}", oPhoneSearchData.pProductID))
                            If drPhoneSearchArray IsNot Nothing AndAlso drPhoneSearchArray.Length > 0 Then drPhoneSearch = drPhoneSearchArray(0)
                        End If
                        If drPhoneSearch IsNot Nothing Then
                            Dim oDrv As DataRowView = dvPhoneSearch.AddNew()
                            oDrv.BeginEdit()
                            oDrv("Name") = drPhoneSearch("Name")
                            oDrv("ProductID") = drPhoneSearch("ProductID")
                            oDrv.EndEdit()
                            cmbPhoneSearch.DataSource = dvPhoneSearch
                            cmbPhoneSearch.DisplayMember = "Name"
                            cmbPhoneSearch.ValueMember = "ProductID"
                        End If
                    End If
                End If
                cmbPhoneSearch.SelectedValue = oPhoneSearchData.pProductID

                DisplaySelectedDeviceTrackables()
            End If

            ' A SIM stored in the Tag of the selected-SIM box is reselected in the SIM combo and
            ' its trackable numbers are shown.
            If txtSelectedSIM.Tag IsNot Nothing Then
                Dim oSimData As Product = CType(txtSelectedSIM.Tag, Product)
                cmbSIM.SelectedValue = oSimData.pProductID
                DisplaySelectedSIMTrackables()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToUpper, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches reference data types 23 and 29 into the session cache, then builds arrays whose slot
    ''' 0 holds a Not Set entry with ID 0 and whose later slots hold the cached items. Type 23 feeds
    ''' the proof type combo and type 29 the credit status combo. Errors are shown in a message box
    ''' and the combos keep whatever they had.
    ''' </summary>
    Private Sub LoadAllLookups()
        Try
            Dim allLookups() As wsReference.ReferenceDataType = {23, 29}
            Call Calritro.View.Common.Common.GetReferenceData(allLookups)

            Dim tmpList As List(Of ReferenceData) = Nothing
            Dim tmpCredit As List(Of ReferenceData) = Nothing
            cSession.ReferenceData.TryGetValue(23, tmpList)
            cSession.ReferenceData.TryGetValue(29, tmpCredit)
            ' The array's upper bound is the helper's result, so it holds one slot more than that
            ' value; copying starts at index 1, for example three cached items fill slots 1 to 3
            ' and slot 0 takes Not Set.
            Dim datasource(CheckNullAndReturnArraySize(tmpList)) As ReferenceData
            Dim datasource1(CheckNullAndReturnArraySize(tmpCredit)) As ReferenceData
            Dim referenceDataAllVal As New ReferenceData
            Dim referenceDataAllCRC As New ReferenceData

            referenceDataAllVal.ID = 0
            referenceDataAllVal.Name = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            referenceDataAllVal.DataType = 23
            referenceDataAllCRC.ID = 0
            referenceDataAllCRC.Name = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            referenceDataAllCRC.DataType = 29
            If Not tmpList Is Nothing Then
                tmpList.CopyTo(0, datasource, 1, tmpList.Count)
            End If
            datasource.SetValue(referenceDataAllVal, 0)

            If Not tmpCredit Is Nothing Then
                tmpCredit.CopyTo(0, datasource1, 1, tmpCredit.Count)
            End If
            datasource1.SetValue(referenceDataAllCRC, 0)
            ptArrGlobal = datasource
            cmbProofType.DataSource = datasource
            cmbProofType.DisplayMember = "Name"
            cmbProofType.ValueMember = "ID"
            ' The credit status combo is bound only when it has no data source yet, while the
            ' proof type combo is rebound on every call.
            If cmbCreditStatus.DataSource Is Nothing Then
                cmbCreditStatus.DataSource = datasource1
                cmbCreditStatus.DisplayMember = "Name"
                cmbCreditStatus.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes one service call for the dealer and keeps the category and field value tables in
    ''' separate new DataSets via Merge. Categories are kept only when the table has rows, field
    ''' values whenever the table exists, and failures are rethrown to the caller.
    ''' </summary>
    Private Sub LoadProofCategoryAndProofFieldData()
        Try
            Dim dsProofData As DataSet = Calritro.View.Common.Common.oWS.ProofCategoryListAndProofFieldValues(0, -1, cSession.DealerCode)
            If Not dsProofData Is Nothing Then
                If Not dsProofData.Tables("tblProofCategory") Is Nothing AndAlso dsProofData.Tables("tblProofCategory").Rows.Count > 0 Then
                    dsProofCategory = New DataSet()
                    dsProofCategory.Merge(dsProofData.Tables("tblProofCategory"))
                End If
                If Not dsProofData.Tables("tblProofFieldValue") Is Nothing Then
                    dsProofFieldValue = New DataSet()
                    dsProofFieldValue.Merge(dsProofData.Tables("tblProofFieldValue"))
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills both proof category combos from dsProofCategory, requesting the categories from the
    ''' service when nothing was stored yet. The proof category combo receives an emptied copy
    ''' holding just Not Set, while the filter combo receives every category with Not Set on top;
    ''' with three categories that gives one and four entries. Errors are shown in a critical
    ''' message box.
    ''' </summary>
    Private Sub PopulateProofCategory()
        Try

            Dim dsProofCategoryData As New DataSet
            Dim dsNewProofCategoryData As New DataSet
            ' A new DataSet has no tables, so this test passes and the service is asked only when
            ' dsProofCategory is still Nothing.
            If dsProofCategoryData.Tables("tblProofCategory") Is Nothing Then
                If dsProofCategory Is Nothing Then
                    dsProofCategory = Calritro.View.Common.Common.oWS.ProofCategoryList(0, cSession.DealerCode)
                End If
            End If
            dsProofCategoryData = dsProofCategory.Copy
            dsNewProofCategoryData = dsProofCategory.Copy
            ' Clear removes the rows but keeps the table schema, so NewRow below still has the
            ' ProofCategoryID and Name columns.
            dsNewProofCategoryData.Clear()
            Dim drProofCategoryFirst As DataRow = dsNewProofCategoryData.Tables("tblProofCategory").NewRow
            drProofCategoryFirst("ProofCategoryID") = 0
            drProofCategoryFirst("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")

            ' InsertAt position 0 places Not Set first, and SelectedIndex 0 then selects it.
            dsNewProofCategoryData.Tables("tblProofCategory").Rows.InsertAt(drProofCategoryFirst, 0)
            With cmbProofCategory
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                .DataSource = dsNewProofCategoryData.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With

            Dim drProofCategory As DataRow = dsProofCategoryData.Tables("tblProofCategory").NewRow
            drProofCategory("ProofCategoryID") = 0
            drProofCategory("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")

            dsProofCategoryData.Tables("tblProofCategory").Rows.InsertAt(drProofCategory, 0)
            With cmbProofCategoryFilter
                .DisplayMember = "Name"
                .ValueMember = "ProofCategoryID"
                .DataSource = dsProofCategoryData.Tables("tblProofCategory")
                .SelectedIndex = 0
            End With

            dsProofCategoryData = Nothing
            dsNewProofCategoryData = Nothing

            drProofCategory = Nothing
            drProofCategoryFirst = Nothing


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
