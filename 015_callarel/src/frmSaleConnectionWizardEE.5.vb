' Prepares the EE connection wizard form when it loads. It first adjusts the customer panel and
' the existing-customer controls for the connection type, then reads company, channel and system
' settings into form flags, and loads lookups, proof data and product lists. It rebuilds the
' wizard's tab pages in a fixed order and re-derives the connection type from a saved connection
' row when one exists. In edit mode it makes sure the saved tariff and handset appear in their
' combo lists before selecting them, selects the saved SIM, and fetches product information and
' payment type from the web service. Option Compare Text makes the `=` and `<>` string comparisons
' in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.PDFGenarator
Imports System.Math
Imports Calritro.View.UserControls
Imports System.Web
Imports Calritro.View.Presenter
Imports CrystalDecisions.CrystalReports.Engine
Imports WIALib
Imports BelraTix
Imports Calritro.Reports
Imports Calritro.View.Stock


Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Variables And Parameters"
#End Region
#Region "Variables for EE CredDeb"

#End Region
#Region "Parameters"
#End Region

#Region "Controls"
    ''' <summary>
    ''' Declared WithEvents so that methods of this class can handle its events with a Handles
    ''' clause; OnLoad shows or hides it according to the connection type.
    ''' </summary>
    Public WithEvents txtExistingPhonef As System.Windows.Forms.TextBox
#End Region

#Region "On Load"
    ''' <summary>
    ''' Steps run in a set order. The Select Case below uses the connection type the form was opened
    ''' with, before it may be reassigned from the saved connection row. Lookups, proof data and
    ''' products load before the tab pages are rebuilt. The tariff, handset and SIM selections are
    ''' restored only after the product filters have run.
    ''' </summary>
    Private Sub OnLoad()
        Try
            UcCustomerPanel2.ShowExistingCustomertoTheNetwork = False
            UcCustomerPanel2.ShowExistingMobileNumber = False
            UcCustomerPanel2.ShowOwnsCreditCard = True

            LoadProductDropDownsOnLoad()

            'region 8971
            Select Case tConnectionType
                ' Each case only changes visibility or enablement. MIGRATE also enables the
                ' existing-customer check box and hides the sharer check box and the ex-mobile
                ' label. Types not listed, such as ALL, leave all of these controls as they were.
                Case mCommon.ConnectionTypes.MIGRATE
                    chkExistingCustomerf.Visible = True
                    chkExistingCustomerf.Enabled = True
                    txtExistingPhonef.Visible = True
                    pnlExistingCustomerToNetwork.Visible = True
                    pnlExistingMobile.Visible = True
                    chkSharer.Visible = False
                    lblExMobilef.Visible = False
                Case mCommon.ConnectionTypes.PREPAY
                    chkExistingCustomerf.Visible = True
                    txtExistingPhonef.Visible = True
                    pnlExistingCustomerToNetwork.Visible = True
                    pnlExistingMobile.Visible = True
                ' NEW_ matches here and runs nothing: a VB Case executes only its own statements
                ' and does not fall through into UPGRADE's body.
                Case mCommon.ConnectionTypes.NEW_
                Case mCommon.ConnectionTypes.UPGRADE
                    chkExistingCustomerf.Visible = False
                    txtExistingPhonef.Visible = False
                    pnlExistingCustomerToNetwork.Visible = False
                    pnlExistingMobile.Visible = False
                    chkSharer.Visible = False
                    'region 8971 over
            End Select


            ' The title is set only for a new connection; an edited connection keeps the title it
            ' already has.
            If Not bIsEditConnection Then
                SetTitleOnLoad()
            End If

            Dim bDisablePrev As Boolean = False
            ' One user right, 1022, enables the show-previous proofs check box, the proof filter
            ' button and the previous-search link together, with bDisablePrev passed in and False
            ' as the last argument.
            Dim DisableWhenAccDisabled As Boolean = CheckUserRight(1022, bDisablePrev, False)
            chkProofShowPrevious.Enabled = DisableWhenAccDisabled
            btnProofFilter.Enabled = DisableWhenAccDisabled
            lnkSrchPrevious.Enabled = DisableWhenAccDisabled
            chkProofShowPrevious.Enabled = CheckUserRight(1022, bDisablePrev, False)

            ' The first company row's SearchCustomerFirst column gives the flag, and DBNull reads
            ' as False. This needs CompanyData to hold at least one row. The flag is used further
            ' down, only for a connection that is not being edited.
            Dim bSearchFirstWithCompnay As Boolean = CBool(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")), False, cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")))

            ' When setting row 57 exists, its Value decides txtRePhoneNo's ShortcutsEnabled, and a
            ' DBNull value leaves shortcuts on. Without the row, the control keeps its designer
            ' default.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57").Length > 0 Then
                Dim oRow As DataRow
                oRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=57")(0)
                txtRePhoneNo.ShortcutsEnabled = CBool(If(IsDBNull(oRow("Value")), True, CBool(oRow("Value"))))

            End If

            If Not cSession.ChannelList Is Nothing AndAlso cSession.ChannelList.Tables("tblChannel").Rows.Count > 0 Then
                Dim ChannelRows() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & 1)
                If ChannelRows.Length > 0 Then
                    ' A DBNull column becomes 0, and 0 = True is False in VB because True converts
                    ' to -1, so a missing value never raises the flag. This block only ever sets
                    ' the flag to True and never clears it.
                    If IIf(IsDBNull(ChannelRows(0)("bValidateMandatoryFields")), 0, ChannelRows(0)("bValidateMandatoryFields")) = True Then
                        bRetailMAndetoryFieldValidationRequired = True
                    End If
                End If
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111").Length > 0 Then
                bDisplayNameAndAddressDetailsFullCAPS = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=111")(0)("Value"))
            End If

            ' The default text names setting 1043. It is replaced by that row's Value unless the
            ' row is absent or its Value is DBNull.
            strCredDbtImmediateRefundMessage = "Please set the EE credit/Debit card immediate refund message - System setting 1043"
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1043").Length > 0 Then
                Dim oRow As DataRow
                oRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1043")(0)
                strCredDbtImmediateRefundMessage = IIf(IsDBNull(oRow("Value")), strCredDbtImmediateRefundMessage, oRow("Value").ToString)
            End If


            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1044").Length > 0 Then
                bDisplayImmediateRefundMessage = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1044")(0)("Value"))
            End If

            ' Lookups load first; proof category and proof field data must be loaded before
            ' PopulateProofCategory fills the category list from them.
            LoadAllLookups()

            LoadProofCategoryAndProofFieldData()
            PopulateProofCategory()

            If Not bIsEditConnection Then
                ' When the company requires a search first, the customer edit and add buttons
                ' start disabled. In edit mode neither branch runs, and the buttons keep their
                ' current state.
                If bSearchFirstWithCompnay Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                    UcCustomerSearch1.btnAdd.Enabled = False
                Else
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = True
                    UcCustomerSearch1.btnAdd.Enabled = True
                End If
            End If

            If Not bIsEditConnection Then chkRegisterConAuto.Enabled = False
            Call GetCompanyInfoforpostcode()

            ' A customer ID of 0 means no customer is on the form yet, so the panel shows its
            ' empty screen and hides the address extras and the history link. With a customer, the
            ' buttons that would create or edit one are disabled instead. The two branches call
            ' SetCustomerDefaultAddressSettings and SetCustomerScreen in opposite order.
            If iCustomerID = 0 Then
                UcCustomerPanel2.SetCustomerScreen(False)
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.HideAddressMoreInfo = True
                UcCustomerPanel2.lnklblCustomerHistory.Visible = False
            Else
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                UcCustomerPanel2.SetCustomerScreen(True)
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                UcCustomerSearch1.btnAdd.Enabled = False
                UcCustomerPanel2.HideAddressMoreInfo = False
                UcCustomerPanel2.lnklblCustomerHistory.Visible = True
            End If

            ' The picture box's size is captured here, before any preview image is loaded, and
            ' serves as the largest size a proof preview may take.
            sizePreviewMaxSize = picProofPreview.Size

            ' User right 79 decides whether the GP label is shown, and the result is also kept in
            ' bDisplayGP.
            bDisplayGP = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)
            lblGP.Visible = bDisplayGP

            If Not bIsEditConnection Then
                ' For a new connection the date is copied from the owning sale form. Owners of any
                ' other type leave the date picker at its current value.
                If TypeOf (CalritroOwner) Is frmSale Then
                    dtpConnectionDate.Value = CType(CalritroOwner, frmSale).dtpDateTime.Value
                ElseIf TypeOf (CalritroOwner) Is frmRetailNew Then
                    dtpConnectionDate.Value = CType(CalritroOwner, frmRetailNew).SaleOrderDate
                End If
            End If

            tcConectionWizard.SuspendLayout()
            ' Focus leaves the pages first: removing the page that holds the focused control makes
            ' Mono's WinForms select the emptied tab strip, which throws.
            Me.ActiveControl = tcConectionWizard
            tcConectionWizard.TabPages.Clear()
            ' The pages are re-added in wizard order: customer, proofs, credit check, product,
            ' bolt-ons. Any page missing from this list stays off the control, and SelectedIndex
            ' read further down counts within this order.
            tcConectionWizard.TabPages.AddRange(New TabPage() {tpgCustomer, tpgProofs, tpgCreditCheck, tpgProduct, tpgBoltons})
            tcConectionWizard.ResumeLayout(True)

            If bShowHandsetTariffMatrix Then
                ' The matrix is shown at this point, after the tab pages exist, and only when the
                ' flag is set.
                ShowHandsetTariffMatrix(0, True)
            End If

            ' User right 1026 decides whether the panel lets the bank details be edited.
            bAllowEditBankDetail = frmUserRightsValidate.VerifyUserRight(1026, 2, cSession.LogedInEmployeeID, False)
            UcCustomerPanel2.DesableBankDetail(bAllowEditBankDetail)


            If Not AllowViewProofs Then
                btnProofSelect.Enabled = False
            End If

            ' A saved connection (ID above 0) gets all controls disabled. Otherwise, when the
            ' connection table has current rows and a sale customer is already attached, the
            ' search, OK, edit and add buttons are disabled so the customer cannot be swapped. The
            ' CurrentRows filter excludes deleted rows.
            If iConnectionID > 0 Then
                DisableAllControls(False)
            ElseIf Not dtConnection Is Nothing AndAlso dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                If Not drSaleCustomer Is Nothing Then
                    UcCustomerPanel2.btnCustomerSearch.Enabled = False
                    UcCustomerSearch1.btnOK.Enabled = False
                End If

                If Not drSaleCustomer Is Nothing Then
                    UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                    UcCustomerSearch1.btnAdd.Enabled = False
                End If
            End If

            FillOtherProductToProductSerach(ProductSearchTypes.All)


            ' Settings 95, 103 and 55 are read into form flags, and 95 is also pushed to the
            ' customer panel. DisplayCustomerMandetoryFields is called only after all three have
            ' been read.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95").Length > 0 Then
                mbCustomerFormatting = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=95")(0)("Value"))
                UcCustomerPanel2.mbCustomerFormatting = mbCustomerFormatting
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103").Length > 0 Then
                bCustomerMandetoryFieldValidation = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=103")(0)("Value"))
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                bMobilePhoneEmailMandetory = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0)("Value"))
            End If
            DisplayCustomerMandetoryFields()

            ' Both the index and the name of the starting tab are recorded after the pages were
            ' rebuilt, so they refer to the new page set.
            tpPreviousTabPage = tcConectionWizard.SelectedIndex()

            tpPreviousTabPageNew = tcConectionWizard.SelectedTab.Name

            UcCustomerPanel2.HideAddressBankTab = False

            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then CheckPreviousCreditCheckResult()

            If bIsEditConnection Then DisplayTrackableNumbers()

            ' This test uses the connection type before it is re-derived from the saved row below.
            If tConnectionType = ConnectionTypes.UPGRADE Then
                btnCreditCheck.Enabled = False
            End If
            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim dr() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)
                If dr.Length > 0 Then
                    Dim CreditCheckID As Integer
                    ' A DBNull CreditCheckID leaves the variable at 0, so the select below then
                    ' looks for CreditCheckID = 0.
                    If Not IsDBNull(dr(0)("CreditCheckID")) Then
                        CreditCheckID = dr(0)("CreditCheckID")
                    End If
                    Dim drCred() As DataRow = dtCreditCheck.Select("CreditCheckID = " & CreditCheckID)
                    If drCred.Length > 0 Then
                        Dim ManualCheck As Boolean = CBool(IIf(IsDBNull(drCred(0)("IsManual")), "False", drCred(0)("IsManual")))
                    End If
                End If
            End If

            ' The type is rebuilt from the saved row's ConnectionTypeID and bPrePay. For example,
            ' 1 with False gives NEW_, 3 with False gives MIGRATE, and 1 with True gives PREPAY.
            ' Any other pair, such as 2 with True, gives ALL and marks the connection as new.
            ' `And` evaluates both sides here.
            If Not dtConnection Is Nothing AndAlso dtConnection.Select("ConnectionID = " & iConnectionID).Length > 0 Then
                Dim conType As Integer = dtConnection.Select("ConnectionID = " & iConnectionID)(0)("ConnectionTypeID")
                Dim binterConnection As Boolean = dtConnection.Select("ConnectionID = " & iConnectionID)(0)("bPrePay")

                If conType = 1 And binterConnection = False Then
                    tConnectionType = ConnectionTypes.NEW_
                ElseIf conType = 2 And binterConnection = False Then
                    tConnectionType = ConnectionTypes.UPGRADE
                ElseIf conType = 3 And binterConnection = False Then
                    tConnectionType = ConnectionTypes.MIGRATE
                ElseIf conType = 1 And binterConnection = True Then
                    tConnectionType = ConnectionTypes.PREPAY
                Else
                    tConnectionType = ConnectionTypes.ALL
                    bIsNewConnection = True
                End If

            Else
                ' Without a saved row, only an UPGRADE with a main tariff looks for a product.
                ' Every other type is marked as a new connection.
                If tConnectionType = ConnectionTypes.UPGRADE Then
                    tConnectionType = ConnectionTypes.UPGRADE
                    If intMainTariffID > 0 Then
                        Dim iOrgNetworksupplierproductcode As String = ""

                        Dim aArrProductRow() As DataRow = dtProduct.Select("productid =" & intMainTariffID)
                        If Not aArrProductRow Is Nothing AndAlso aArrProductRow.Length > 0 Then
                            iOrgNetworksupplierproductcode = aArrProductRow(0)("Networksupplierproductcode")
                        End If

                        If iOrgNetworksupplierproductcode.Length > 0 Then
                            ' This finds the upgrade counterpart of the main tariff. If tariff 512
                            ' has supplier code X1, the first product with code X1,
                            ' ConnectionTypeID 2 and bprepay 0 is chosen. The code is wrapped in
                            ' single quotes inside the filter string.
                            Dim aArrProductRow2() As DataRow = dtProduct.Select("Networksupplierproductcode = '" & iOrgNetworksupplierproductcode & "' And ConnectionTypeID = 2 And bprepay =0")
                            If Not aArrProductRow2 Is Nothing AndAlso aArrProductRow2.Length > 0 Then
                                Dim IProductID As Integer = aArrProductRow2(0)("productid")
                                If IProductID > 0 Then
                                    Dim iTrackableItemIDs(0) As Integer
                                    iTrackableItemIDs(0) = IProductID
                                    ' The found product ID goes in as a one-element array through
                                    ' ProductIDs with the argument list shown, and
                                    ' DisplayTrackableNumbers then shows it.
                                    ProductIDs(-1D, -1D, -1D, 0, False, -1D, -1D, -1D, -1D) = iTrackableItemIDs
                                    DisplayTrackableNumbers()
                                End If
                            End If
                        End If
                    End If
                Else
                    bIsNewConnection = True
                End If
            End If

            ' Captions are set after the connection type has its final value for this load.
            SetDisplayCaptions()

            ' A non-empty credit class moves the credit status combo to index 1 and copies the
            ' class into the notes.
            If Not strCreditClass Is Nothing Then
                If strCreditClass <> "" Then
                    cmbCreditStatus.SelectedIndex = 1
                    txtNotes.Text = strCreditClass
                End If
            End If
            If Not strVendorTransactionID Is Nothing Then
                txtAgreementReferenceNo.Text = strVendorTransactionID
            End If
            If bCallGetPrice Then
                GetPrice()
            End If

            ' checkOffers is raised when the tariff data set holds a tblFetchOffer table; this
            ' code never lowers it.
            If Not dsTariffAndOptions Is Nothing Then
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    checkOffers = True
                End If
            End If
            ' Payment defaults to the first entry. For an edited NEW_ or MIGRATE connection it is
            ' overwritten from the web service further down.
            cmbPaymentBy.SelectedIndex = 0
            If bIsEditConnection Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If

            ' When iTrackableItemIDs is Nothing, `?.Length` yields Nothing, and the comparison is
            ' treated as False. In edit mode with trackable IDs, both this filtering and the one
            ' above run.
            If iTrackableItemIDs?.Length > 0 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If

            If bshwTrackableNos Then
                DisplayTrackableNumbers()
            End If
            If bIsEditConnection Then


                ' In edit mode the tariff combo's Tag is expected to hold a Product whose ID and
                ' name identify the saved tariff.
                Dim oTariff As Product = CType(cmbTariffSearch.Tag, Product)

                Dim dvTariffSearch As DataView = CType(cmbTariffSearch.DataSource, DataView)
                If Not dvTariffSearch Is Nothing Then

                    ' DataView.Find searches on the sort key, so sorting by ProductID must come
                    ' first. Find returns -1 when the ID is absent, and then a row holding only
                    ' the name and ID is copied from dtProduct.
                    dvTariffSearch.Sort = "ProductID"
                    Dim iFoundId As Integer = dvTariffSearch.Find(oTariff.pProductID)

                    If iFoundId < 0 Then
                        If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                            Dim drvItem As DataRow
                            drvItem = dtProduct.Select(String.Format("ProductID={0}", oTariff.pProductID))(0)
                            If Not drvItem Is Nothing Then


                                ' EndEdit commits the new DataRowView as a row of the view's
                                ' underlying table, which makes it appear in the combo list.
                                Dim drv As DataRowView = dvTariffSearch.AddNew
                                drv.BeginEdit()
                                drv("Name") = drvItem("Name")
                                drv("ProductID") = drvItem("ProductID")
                                drv.EndEdit()
                                cmbTariffSearch.DataSource = dvTariffSearch
                                cmbTariffSearch.DisplayMember = "Name"
                                cmbTariffSearch.ValueMember = "ProductID"
                            End If
                        End If
                    End If
                End If

                ' This searches a copy of the bound view for names that begin with the tariff name
                ' followed by "Migratefrom". When none match, the saved tariff row is appended to
                ' the list, unless the list (sorted by ProductID above) holds it already.
                Dim migrateRows() As DataRow = CType(cmbTariffSearch.DataSource, DataView).ToTable.AsEnumerable().Where(Function(ro) ro.Field(Of String)("Name").StartsWith(oTariff.pName & "Migratefrom") = True).ToArray()

                ' Find here relies on the ProductID sort set above, which remains on the view
                ' while the same view stays bound.
                If migrateRows.Length = 0 AndAlso CType(cmbTariffSearch.DataSource, DataView).Find(oTariff.pProductID) < 0 Then

                    If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                        Dim drvItem As DataRow
                        drvItem = dtProduct.Select(String.Format("ProductID={0}", oTariff.pProductID))(0)
                        If Not drvItem Is Nothing Then
                            Dim dvTariff As DataView = CType(cmbTariffSearch.DataSource, DataView)
                            If Not dvTariff Is Nothing Then


                                Dim drv As DataRowView = dvTariff.AddNew
                                drv.BeginEdit()
                                drv("Name") = drvItem("Name")
                                drv("ProductID") = drvItem("ProductID")
                                drv.EndEdit()
                                cmbTariffSearch.DataSource = dvTariff
                                cmbTariffSearch.DisplayMember = "Name"
                                cmbTariffSearch.ValueMember = "ProductID"
                            End If
                        End If
                    End If
                End If

                ' For every type except UPGRADE, the list is rebound to dtTariffPub's default view
                ' before the saved tariff is selected. The rows appended above therefore take
                ' effect only through whichever table that view covers (none for a connection read
                ' from the server, which holds no stored tariff results).
                If Not tConnectionType = ConnectionTypes.UPGRADE AndAlso dtTariffPub IsNot Nothing Then
                    cmbTariffSearch.DataSource = dtTariffPub.DefaultView
                    cmbTariffSearch.DisplayMember = "Name"
                    cmbTariffSearch.ValueMember = "ProductID"
                End If

                ' Selection is by value, so it lands on whichever row in the final bound list
                ' carries the saved ProductID.
                cmbTariffSearch.SelectedValue = oTariff.pProductID

                ' The handset follows the same pattern as the tariff: sort, find, append a row
                ' from dtProduct when absent, then select the handset and show its trackables.
                If cmbPhoneSearch.Tag IsNot Nothing Then

                    Dim ph As New Product
                    ph = CType(cmbPhoneSearch.Tag, Product)

                    Dim dvPhoneSearch As DataView = CType(cmbPhoneSearch.DataSource, DataView)
                    If Not dvPhoneSearch Is Nothing Then

                        dvPhoneSearch.Sort = "ProductID"
                        Dim iFoundId As Integer = dvPhoneSearch.Find(ph.pProductID)

                        If iFoundId < 0 Then
                            If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                                Dim drvItem As DataRow
                                drvItem = dtProduct.Select(String.Format("ProductID={0}", ph.pProductID))(0)
                                If Not drvItem Is Nothing Then


                                    Dim drv As DataRowView = dvPhoneSearch.AddNew
                                    drv.BeginEdit()
                                    drv("Name") = drvItem("Name")
                                    drv("ProductID") = drvItem("ProductID")
                                    drv.EndEdit()
                                    cmbPhoneSearch.DataSource = dvPhoneSearch
                                    cmbPhoneSearch.DisplayMember = "Name"
                                    cmbPhoneSearch.ValueMember = "ProductID"
                                End If
                            End If
                        End If
                    End If
                    cmbPhoneSearch.SelectedValue = ph.pProductID
                    DisplaySelectedDeviceTrackables()
                End If
                ' The SIM is selected by ProductID directly, without adding a missing entry to the
                ' list first.
                If txtSelectedSIM.Tag IsNot Nothing Then
                    Dim Sm As Product = CType(txtSelectedSIM.Tag, Product)
                    cmbSIM.SelectedValue = Sm.pProductID
                    DisplaySelectedSIMTrackables()
                End If
            End If

            ' Product information and payment type are restored only for an edited NEW_ or MIGRATE
            ' connection.
            If (bIsEditConnection AndAlso (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE)) Then

                ' The web service is asked for product information only when the combo has no data
                ' source yet.
                If cboProductInformation.DataSource Is Nothing Then
                    Dim dsprod As New DataSet

                    dsprod = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, EE_EBUSINESS_PROCESS_ID, mCommon.EBusinessAdditionalSetting.ProceedInfo)

                    If dsprod.Tables.Contains("tblEBusinessProcessAdditionalSetting") Then
                        If dsprod.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                            If Not cboProductInformation.DataSource Is Nothing Then cboProductInformation.DataSource = Nothing
                            Dim dt_ As DataTable = dsprod.Tables("tblEBusinessProcessAdditionalSetting")
                            ' A placeholder row with ProductID "0000" and the translated
                            ' "<<Select>>" text is appended to the end of the table. AcceptChanges
                            ' then marks every row of the table as unchanged before it is bound.
                            Dim dtrow As DataRow = dt_.NewRow()
                            dtrow("ProductID") = "0000"
                            dtrow("ProductDescription") = TranslateText("<<Select>>", "")
                            dt_.Rows.Add(dtrow)
                            dt_.AcceptChanges()
                            cboProductInformation.DataSource = dt_
                            cboProductInformation.DisplayMember = "ProductDescription"
                            cboProductInformation.ValueMember = "ProductID"
                        Else
                            ' The blank product information list is loaded when the table is
                            ' present but empty, and likewise when it is missing.
                            LoadBlankProductInfor()
                        End If
                    Else
                        LoadBlankProductInfor()
                    End If
                End If

                Dim dsc As DataSet
                dsc = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode, tConnectionType)
                ' Only the first row of the first returned table is read, so the credit check list
                ' must return at least one row. DBNull becomes an empty string.
                Dim iPIvalue As String = CStr(IIf(IsDBNull(dsc.Tables(0).Rows(0).Item("SelectedPI")), "", dsc.Tables(0).Rows(0).Item("SelectedPI")))

                ' An empty value or "000" counts as no product information selected, and the panel
                ' stays as it was.
                If Not iPIvalue = "" AndAlso Not iPIvalue = "000" Then
                    pnlProductInformation.Visible = True
                    cboProductInformation.SelectedValue = iPIvalue
                End If

                ' PaymentTypeID is used directly as the combo index, so a value of 2 selects the
                ' third entry. DBNull keeps the current index, which was set to 0 above.
                Dim iPayType As Integer = CType(IIf(IsDBNull(dsc.Tables(0).Rows(0).Item("PaymentTypeID")), cmbPaymentBy.SelectedIndex, dsc.Tables(0).Rows(0).Item("PaymentTypeID")), Integer)

                cmbPaymentBy.SelectedIndex = iPayType

            End If

        Catch ex As Exception
            ' Any failure stops the remaining setup at the failing step. The message is shown
            ' upper-cased and the form stays open in its partly prepared state.
            MessageBox.Show(ex.Message.ToUpper, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class
