' Runs the retail sale form's lifecycle: loading, closing, keyboard shortcuts and first display,
' plus network registration, delivery options and digit-only count boxes. Load reads cached
' session tables and system settings to choose which navigation bands, links and panels appear,
' wires the sale-detail column handler and may open a connection wizard. The closing handlers use
' the shared sale-detail view, sale-saved and layaway flags to decide whether to prompt, put the
' sale on layaway or release items. Provision sends the credit-check table to the integration web
' service while a progress window runs on another thread, and both share the abort flag. Option
' Compare Text makes every = and <> string comparison case-insensitive, but String.Contains and
' Replace stay case-sensitive.
Option Compare Text


Imports Calritro.SharedUtils
Imports Calritro.View.Common
Imports Calritro.View.Search
Imports Calritro.View.Presenter
Imports Calritro.Reports
Imports Calritro.View.Sale
Imports Calritro.View.Stock
Imports Calritro.View.Customer
Imports Calritro.View.Commission
Imports Guifreaks.NavigationBar
Imports System.Web.Services
Imports Calritro.PDFGenarator
Imports calritro.cardtransaction
Imports Calritro.View.Repair
Imports System.Threading
Imports BarTender
Imports Spire.Pdf


Partial Public Class frmRetailNew
    Inherits frmBase


    ''' <summary>
    ''' Handles the base Load event. If a step inside the Try throws, the message box appears and
    ''' the Finally resets the cursor. The code after End Try still runs, so the nav bands, focus
    ''' and voucher panel are set up even after a failed load.
    ''' </summary>
    Private Sub frmRetailNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            CreateVoucherPanelGrid()
            ' A layaway sale order opened for editing rather than display gets only the voucher
            ' grid and menu settings. Exit Sub inside Try still runs the Finally, but everything
            ' after End Try is skipped.
            If iSaleOrderID > 0 And mbLayawaySaleOrder And Not mbDisplaySaleOrder Then
                LoadMenuSettings()
                Exit Sub
            End If

            Common.SetAPIServiceURL(APIServices.SearchText)
            Common.SetAPIServiceURL(APIServices.PayByLink)

            ' Each setting lookup first checks that the row exists, because indexing (0) on an
            ' empty Select result would throw. When the row is absent, the field keeps whatever
            ' value it already had.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1077").Length > 0 Then
                SysSetFotTrackablesForErroMsg = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1077")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072").Length > 0 Then
                bAllowRetailKitFundSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1072")(0)("Value")
            End If
            ' The kit fund band stays only when system setting 1072 allowed it.
            If Not bAllowRetailKitFundSystemSetting Then
                nbarAdvanced.RemoveBand(nvbndKitFund)
            End If
            ' Only the first matching e-business process row is used. With no row, the network ID
            ' is reset to 0. If a row exists but lacks a NetworkID column, the current value is
            ' kept.
            Dim EBusinessRows As DataRow() = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID =" & MVNO_EBUSINESS_PROCESS_ID)
            If EBusinessRows.Count() > 0 Then

                If EBusinessRows(0).Table.Columns.Contains("NetworkID") Then
                    MVNO_NETWORK_ID = EBusinessRows(0)("NetworkID")
                End If
            Else
                MVNO_NETWORK_ID = 0
            End If

            'Change for populating promotions in combobox
            FormatAndPopulatePromotions() 'Populate promotions in combo box

            If WelcomeLetterEnabled Then
                EnableWelcomeLetter(True)
            Else
                EnableWelcomeLetter(False)
            End If
            LoadEmailingSettings() 'To get whether email option is enabled
            mCommon.TranslateNaviBars(Me) 'Translations

            LoadMenuSettings()
            ' The parent form's Load runs after the menu settings, so it sees them already
            ' applied.
            Load() ' Load Parent Form 

            SetWelcomeLetterGrid()

            ' The PriceWithVAT column is added only once, and only when this is not a consumer
            ' return.
            If Not bFromConsumerReturn Then
                If Not dtSaleOrderDetail.Columns.Contains("PriceWithVAT") Then
                    Dim dc As DataColumn
                    dc = New DataColumn
                    dc.ColumnName = "PriceWithVAT"
                    dc.DataType = Type.GetType("System.Decimal")
                    dtSaleOrderDetail.Columns.Add(dc)
                End If
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If
            If Not dtSaleOrderDetail Is Nothing Then
                RemoveHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If
            ' The cached category table is reused if present. Otherwise it is fetched for the
            ' dealer and merged into the session cache so later loads skip the service call.
            If cSession.ProductCategoryList.Tables("tblProductCategory") Is Nothing Then
                dtProductCategoryCBPT = Common.oWS.ProductCategoryList(0, cSession.DealerCode).Tables("tblProductCategory")
                If Not cSession.ProductCategoryList Is Nothing Then
                    ' Stores the ProductCategory data table into the ProductCategoryList dataset
                    cSession.ProductCategoryList.Merge(dtProductCategoryCBPT)
                End If
            Else
                dtProductCategoryCBPT = cSession.ProductCategoryList.Tables("tblProductCategory")
            End If

            ' Payment terms come from the cache as a copy, or from the service and then merged
            ' into the cache. The blank row inserted below goes in after the merge, so the cached
            ' table never gets it.
            If cSession.PaymentMethod.Tables("tblPaymentTerms") Is Nothing Then
                dtPaymentTerm = Common.oWS.PaymentTermList(cSession.LogedInCountryID, 1, cSession.DealerCode).Tables("tblPaymentTerms")
                If Not cSession.PaymentMethod Is Nothing Then
                    cSession.PaymentMethod.Merge(dtPaymentTerm)
                End If
            Else
                dtPaymentTerm = cSession.PaymentMethod.Tables("tblPaymentTerms").Copy()
            End If
            ' An empty row at index 0 gives the payment term table a blank first entry.
            Dim NewRow As DataRow
            NewRow = dtPaymentTerm.NewRow()
            dtPaymentTerm.Rows.InsertAt(NewRow, 0)

            ' A wizard request from the grids uses the overload that also takes commission values.
            ' Other wizard requests use the one that passes SIM price, SIM numbers and deals.
            If bShwConnectionWizard = 1 And isFromGrids = False Then
                ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, False)
            ElseIf bShwConnectionWizard = 1 And isFromGrids = True Then
                ShowConnectionWizardScreen(True, iConnDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, dTariffNonStaffCommission, iSelectedProductIDss, dHandsetCommission, dHandsetPrice, iTrackableItemIDss, Nothing, False, Nothing)
            End If
            If isFromUpgradeEligibility Then
                ShowConnectionWizardAfterUpgradeEligibility(dtUpgEligibility)
            End If
            If isFrmNetworkSelection Then
                OnConnectionWizardClicked()
            End If

            'set BackColor for Grid
            Dim co As Color = Color.FromArgb(216, 234, 246)
            dgvProducts.BackgroundColor = co


            ' The staff commission link needs setting 118 present and true and user right 1149.
            ' AndAlso short-circuits, so CBool and the rights check run only once the setting row
            ' is known to exist.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) AndAlso (mCommon.CheckUserRight(1149, False, False) = True) Then
                lnkStaffCommission.Visible = True
                lnkStaffCommission.Enabled = True
            Else
                lnkStaffCommission.Visible = False
                lnkStaffCommission.Enabled = False
            End If

            Me.SetDefautlNoofCopiesToPrint()

            pnlETopupVoucher.Visible = False

        Catch ex As Exception
            ' Load errors are reported, and the form stays open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
        ' Outside repair orders, the delivery options band shows only for a virtual site, and the
        ' product scan box takes focus after its panel. Repair orders instead load delivery
        ' methods, keep the notes band active and drop the quick link, deal and layaway bands.
        If Not IsFromRepairOrder Then
            If Not mbVirtualSite Then
                nbarAdvanced.RemoveBand(nvbndDeliveryOptions)
            End If
            pnlProduct.Focus()
            txtProductScan.Focus()
            SetQuickLinksOnLoad()
            SetHotDealsOnLoad()
            ShowHideQuickLinkAndDealPanels()
        Else
            pnlLabel.Visible = True
            mbLoading = True
            DeliveryMethodList()
            mbLoading = False
            nbarAdvanced.RemoveBand(nvbndQuickLinks)
            nbarAdvanced.RemoveBand(nvbndDeals)
            nbarAdvanced.RemoveBand(nvbndLayaway)
            nvbndNotes.Show()
            nbarAdvanced.SetActiveBand(nvbndNotes)

            ToolTipForControls.SetToolTip(lblGP, "Commission not included")
        End If
        If bEEAutoLoadEEConnectionVizard Then
            AutoLaodEECobnectionWizard()
        End If

        'Vouchre me Panel
        Dim AllowRedemption As Object = 0
        ' The voucher redemption setting holds an e-business process ID. If the setting is missing
        ' it stays 0, which leaves redemption off.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082").Length > 0 Then
            AllowRedemption = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082")(0)("Value")
        End If

        If AllowRedemption > 0 Then

            Dim tblEbipProcess As DataTable = cSession.EBusinessProcessList.Tables("tblEbusinessProcess")
            ' The same process row supplies both the password and the address. Redemption is
            ' enabled only when both are non-empty, and the address then becomes the voucher
            ' endpoint.
            Dim Epasswd As String = tblEbipProcess.Select("EBusinessProcessID=" + AllowRedemption)(0)("Password")
            Dim eUrl As String = tblEbipProcess.Select("EBusinessProcessID=" + AllowRedemption)(0)("AddressToSend")

            If (Epasswd.Length > 0 AndAlso eUrl.Length > 0) Then
                IsVoucherMeAllowed = True
                VoucherMeTpointURL = tblEbipProcess.Select("EBusinessProcessID=" + AllowRedemption)(0)("AddressToSend")

            End If
        End If

        'Set panel to invisible
        dvgVoucherMePanel.Visible = False
        nvbndVoucher.Visible = False
        If (IsVoucherMeAllowed) Then

            If (dtSaleOrderDetail IsNot Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0) Then

                Dim _productTypeId As Integer = dtSaleOrderDetail(0)("producttypeid")

                If (_productTypeId = 20) Then
                    dvgVoucherMePanel.Visible = True
                    nvbndVoucher.Visible = True
                Else
                    'Set panel to invisible
                    dvgVoucherMePanel.Visible = False
                    nvbndVoucher.Visible = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after the form has closed. Items are released unless the form only displayed an
    ''' existing order, then the cursor is restored and site data for fulfilment sites is cleared.
    ''' </summary>
    Private Sub frmRetailNew_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            If Not mbDisplaySaleOrder Then
                ReleaseItem()
            End If

            Me.Cursor = cSession.BusyMousePointer

            If bSaleSaved = False Then
                For Each Row As DataRow In ds.Tables("tblPaymentCard").Rows
                    If Information.IsDBNull(Row("bCardManualAuthentication")) = False Then
                        If Row("bCardManualAuthentication") = False Then


                        End If
                    End If
                Next
            End If

            Me.Cursor = cSession.NormalMousePointer
            mCommon.CallGarbageCollector()
            'To ClearSiteData For FulFillmentsites
            ClearSiteDataForFulfillmentSite()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Prompts only when the user closes the form. Other close reasons pass straight through, as
    ''' does closing a completed layaway sale. Setting e.Cancel keeps the form open.
    ''' </summary>
    Private Sub frmRetailNew_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If bClosingCompletedLayawaySale Then ' for chkLayawayClose click scenario
                Exit Sub
            End If

            Dim iSelect As Windows.Forms.DialogResult

            If e.CloseReason = CloseReason.UserClosing Then
                ' In return mode, an empty return closes silently. Otherwise Yes closes and
                ' anything else cancels.
                If bSaleReturn Then
                    If dvSOD.Count > 0 Then
                        iSelect = MsgBox(GetResourceString("frmSale_CloseConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton3, "calritro connect")
                        If iSelect = Windows.Forms.DialogResult.Yes Then
                            Exit Sub
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
                If Not mbDisplaySaleOrder Then
                    If dvSOD.Count > 0 Then
                        ' A sale with connections gets a plain confirm prompt and never reaches
                        ' the layaway choice below.
                        If Not GetConnectionCount() = 0 Then
                            iSelect = MsgBox(GetResourceString("frmSale_CloseConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton3, "calritro connect")
                            If iSelect = Windows.Forms.DialogResult.Yes Then
                                Exit Sub
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                        Dim bAllowLayawayFuncnality As Boolean = False
                        ' When user right 1055 is not granted, only a Yes/No prompt is offered. A
                        ' repair order whose process is already complete closes without asking.
                        If Not mCommon.CheckUserRight(1055, bAllowLayawayFuncnality, False) Then
                            If bFromRepairOrder Then
                                If Not bRepairOrderProcessComplete AndAlso MsgBox(GetResourceString("frmSale_CloseConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else
                                If MsgBox(GetResourceString("frmSale_CloseConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                                    e.Cancel = True
                                    Exit Sub
                                End If

                            End If

                        Else
                            If bFromRepairOrder Then
                                If Not bRepairOrderProcessComplete AndAlso MsgBox(GetResourceString("frmSale_CloseConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else

                                ' With the layaway right, Yes puts the sale on layaway and then
                                ' lets the close continue, No closes without it, and Cancel keeps
                                ' the form open.
                                Select Case MsgBox(GetResourceString("frmSale_CloseConfirm_With_Layaway"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton3, "calritro connect")
                                    Case Windows.Forms.DialogResult.Yes
                                        If Not bSaleSaved Then
                                            For Each Row As DataRow In ds.Tables("tblPaymentCard").Rows
                                                If Information.IsDBNull(Row("bCardManualAuthentication")) = False Then
                                                    If Row("bCardManualAuthentication") = False Then

                                                    End If
                                                End If
                                            Next
                                        End If
                                        Me.Layaway(False, True)
                                        Exit Sub
                                    Case Windows.Forms.DialogResult.No
                                        Exit Sub
                                    Case Windows.Forms.DialogResult.Cancel
                                        e.Cancel = True
                                        Exit Sub
                                End Select
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                End If
 
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Form-level shortcut keys. In sale-return mode only F5, F6, F11 and F12 get through.
    ''' </summary>
    Private Sub frmRetailNew_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            If bSaleReturn AndAlso (e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12) Then
                Exit Sub
            End If

            ' Outside return mode, any Alt combination goes here. Alt+R opens a sale return, and
            ' any other key name is treated as a quick link. For example, Alt+F5 passes "F5" to
            ' DirectQuicklinkWithFunctionKey rather than starting a new sale.
            If Not bSaleReturn AndAlso e.Alt AndAlso Not String.IsNullOrEmpty(e.KeyCode.ToString) Then
                Dim sCandidateKey As String = e.KeyCode.ToString.Trim

                If Not String.IsNullOrEmpty(sCandidateKey) Then
                    If sCandidateKey.Trim.ToUpper = "R" Then
                        OnSaleReturnLinkClicked()
                    Else
                        DirectQuicklinkWithFunctionKey(sCandidateKey)
                    End If
                End If
            Else

                ' Each function key calls the matching click handler with Nothing arguments, but
                ' only when that control is enabled. F7 is the exception and always opens the
                ' customer link, and F11 toggles the nav bar.
                Select Case e.KeyCode
                    Case Keys.F5
                        If tsbtnNew.Enabled Then
                            tsbtnNew_Click(Nothing, Nothing)
                        End If

                    Case Keys.F6
                        If tsbtnOpen.Enabled Then
                            tsbtnOpen_Click(Nothing, Nothing)
                        End If
                    Case Keys.F7
                        lnklblCustomer_LinkClicked(Nothing, Nothing)
                    Case Keys.F8
                        If btnProductBrowse.Enabled Then
                            btnProductBrowse_Click(Nothing, Nothing)
                        End If
                    Case Keys.F9
                        If tsbtnConnection.Enabled Then
                            tsbtnConnection_ButtonClick(Nothing, Nothing)
                        End If

                    Case Keys.F10
                        If btnReceiveBuyback.Enabled Then
                            btnReceiveBuyback_Click(Nothing, Nothing)
                        End If
                    Case Keys.F11
                        nbarAdvanced.Collapsed = Not nbarAdvanced.Collapsed
                    Case Keys.F12
                        If btnComplete.Enabled Then
                            btnComplete_Click(Nothing, Nothing)
                        End If

                End Select
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' A maximised or tabbed main window shows the nav bar expanded at width 257. The tabbed check
    ''' runs last, so it expands the bar even when the window is not maximised.
    ''' </summary>
    Private Sub frmRetailNew_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        If (cSession.isMaximised) Then
            nbarAdvanced.Collapsed = False
            nbarAdvanced.Width = 257
        Else
            nbarAdvanced.Collapsed = True
        End If

        If (cSession.isTabbedMain) Then
            nbarAdvanced.Collapsed = False
            nbarAdvanced.Width = 257
        End If

    End Sub

    ''' <summary>
    ''' Returns True when no credit-check row has a network sale ID, since nothing needs
    ''' registering. Otherwise it returns True only if the service reports no errors. On any
    ''' exception it stops the progress window and returns False without a message.
    ''' </summary>
    Private Function Provision() As Boolean
        Dim strMessage As String
        Dim strMSISDN As String
        Dim strFault As String

        Dim reprision As New callarel.wsi.wsIntegration
        ' This local data set shadows the form's ds field and holds only the credit-check rows
        ' sent to the service.
        Dim ds As New DataSet

        Dim proggress As System.Threading.Thread
        Dim drCreditCheck As DataRow

        Try

            ' Uppercasing first makes the WSMAIN match case-insensitive, but the rest of the
            ' resulting URL is uppercase too.
            reprision.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            If dtCreditCheck.Select("NetworkSaleID<>''").Length > 0 Then

                ds.Merge(dtCreditCheck)
                Dim Newds As DataSet

                ' The abort flag is cleared before the progress thread starts. The error path, the
                ' success path and the Catch all set it again once the call returns.
                gbAbortPregressThread = False

                gsProgressMessage = "Completing network registration..."
                gbShowTPointLog = True

                proggress = New Thread(AddressOf ShowProgressWindow)
                proggress.Start()

                ' The returned table replaces dtCreditCheck, so the rows checked for errors and
                ' logged below are the service's reply, not the rows that were sent.
                Newds = reprision.CompleteRegistration(3, ds)
                dtCreditCheck = Newds.Tables("tblCreditCheck")

                If dtCreditCheck.Select("ErrorMsg<>''").Length > 0 Then
                    gbAbortPregressThread = True

                    For Each drCreditCheck In dtCreditCheck.Select("ErrorMsg<>''")

                        strMSISDN = drCreditCheck("msisdn")

                        ' Each failing row adds a line to the combined fault text, shown in one
                        ' message box after the loop.
                        strMessage = FormatMsg(drCreditCheck("ErrorMsg").ToString, strMSISDN)
                        strFault = strFault & vbNewLine & strMessage
                        WriteToLog("Provision fails " & strFault & " " & strMSISDN)
                    Next
                End If

                If dtCreditCheck.Select("ErrorMsg<>''").Length > 0 Then
                    MsgBox(strFault, MsgBoxStyle.Information, "calritro connect")
                    Return False
                Else

                    For Each drCreditCheck In dtCreditCheck.Select("NetworkSaleID<>''")

                        strMSISDN = drCreditCheck("msisdn")

                        WriteToLog("Provision Sucsess " & strMSISDN)
                    Next
                    gbAbortPregressThread = True
                    Return True
                End If

            Else
                Return True
            End If


        Catch ex As Exception
            gbAbortPregressThread = True
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Turns network error text into user-facing messages. The first matching phrase wins and
    ''' appends the phone number. Text with no known phrase has its imei and msisdn tags and a
    ''' payload phrase removed.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String, ByVal msisdn As String) As String

        ' Under Option Compare Text this equality ignores case, but the Contains checks below are
        ' case-sensitive. For example, text containing "ICCID unknown" becomes the
        ' SIM-not-recognised message, while "iccid unknown" falls through to the tag-stripping
        ' branch.
        If msg = "Unable to connect to the remote server." Then
            Return msg
        End If

        If (msg.Contains("ICCID unknown")) Then
            msg = "SIM serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
        ElseIf (msg.Contains("ICCID is not known")) Then
            msg = "SIM serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
        ElseIf (msg.Contains("has already been assigned")) Then
            msg = "SIM serial number already been assigned. (Phone Numner: " & msisdn & ") "
        ElseIf (msg.Contains("MSISDN cannot be greater than 12 characters.")) Then
            msg = "Phone number cannot exceed 12 characters (Phone Numner: " & msisdn & ") "
        ElseIf (msg.Contains("IMEI is an invalid serial number.")) Then
            msg = "Invalid IMEI number. (Phone Numner: " & msisdn & ") "
        ElseIf (msg.Contains("The underlying connection was closed")) Then
            msg = "Unable to connect to the remote server."
        Else

            msg = msg.Replace("<imei>", "")
            ' Only this step trims, so spaces left where later phrases or msisdn tags are removed
            ' stay in the message.
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")

            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")

        End If
        Return msg
    End Function

    ''' <summary>
    ''' Asks the integration service to cancel a network sale, using the fixed reason code "NOTRQ"
    ''' and the caller's e-business credentials and address. Any failure is rethrown to the caller.
    ''' </summary>
    Private Sub Cancle3Sale(ByVal intNetworkID As Integer, ByVal strNetworkSaleID As String, ByVal strEbuisnessUID As String, ByVal strEbuisnessPass As String, ByVal eurl As String)

        Try

            Dim reprision As New callarel.wsi.wsIntegration
            reprision.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim Cancelresult As String = reprision.CancelSale(intNetworkID, strNetworkSaleID, "NOTRQ", "", strEbuisnessUID, strEbuisnessPass, eurl)
            WriteToLog("Cancel Sale Sucsess,SaleID :" & strNetworkSaleID)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub WriteToLog(ByVal MessageText As String)


    End Sub

    ''' <summary>
    ''' Count boxes accept only digits and control characters such as Backspace. Setting Handled
    ''' stops any other typed character from reaching the text.
    ''' </summary>
    Private Sub txtNoOfReceipt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfReceipt.KeyPress
        Try

            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same digit-only rule as the receipt count box.
    ''' </summary>
    Private Sub txtNoOfInvoice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfInvoice.KeyPress
        Try

            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub txtNoOfConnection_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfConnection.KeyPress
        Try

            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub txtNoOfCashBackVoucher_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfCashBackVoucher.KeyPress
        Try

            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtNoOfInsuranceApp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfInsuranceApp.KeyPress
        Try

            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the delivery method combo from the service with a blank entry whose ID is 0, then
    ''' selects that blank entry. Failures are shown in a message box and leave the combo unchanged.
    ''' </summary>
    Public Sub DeliveryMethodList()
        'Delivery Option
        Try
            Dim DSDeliveryMethodList As New DataSet
            Dim DrDeliveryMethod As DataRow
            DSDeliveryMethodList = Common.oWS.DeliveryMethodsList(0, cSession.DealerCode)
            ' The placeholder row is inserted before its values are set. Its empty Name sorts
            ' first under the ascending Name sort, so it stays at the top of the bound view.
            DrDeliveryMethod = DSDeliveryMethodList.Tables(0).NewRow()
            DSDeliveryMethodList.Tables(0).Rows.InsertAt(DrDeliveryMethod, 0)
            DrDeliveryMethod("DeliveryMethodID") = 0
            DrDeliveryMethod("Name") = ""
            cmbDeliveryMethod.DisplayMember = "Name"
            cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
            ' The combo binds through the table's DefaultView, so this sort decides the displayed
            ' order.
            DSDeliveryMethodList.Tables(0).DefaultView.Sort = "Name"
            cmbDeliveryMethod.DataSource = DSDeliveryMethodList.Tables(0)
            cmbDeliveryMethod.SelectedValue = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
