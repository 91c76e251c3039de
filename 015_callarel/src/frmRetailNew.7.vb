' Loads a sale order's data tables into the retail form and opens the network-specific connection
' wizard that works on them. ListSale fills shared fields such as dtConnection,
' dtConnectionComponent, dtInsurance, the proof tables, dtCreditCheck and dvSOD, either from the
' web service or from an empty cached schema, so it has to run before either wizard method passes
' those tables on. OnConnectionWizardClicked picks the T-Mobile, EE, MVNO or generic wizard from
' bIntegratedConnection and mNetworkID. AutoLaodEECobnectionWizard always opens the EE wizard with
' credit-check data preset. Each path that reaches a wizard hides this form and shows the wizard
' modally. On OK it stores the returned tariff dataset in lstDictionaryTarrifServiceCon under a
' ConnectionID, and on any other result it closes this form with Abort.
Option Compare Text

Imports callarel.ArrayExtensions
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports System.Data.SqlClient
Imports callarel.InventoryDo
Imports Microsoft.Office.Interop.Word
Imports Calritro.View
Imports calritro.cardtransaction
Imports Calritro.Reports
Imports Calritro.View.Presenter.Retail.frmRetailNew
Imports Calritro.View.Presenter.Retail.frmRetailNew.RetailXMLExtension
Imports CrystalDecisions.Shared
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Presenter.Commission.frmCommissionReport.ReportType
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Windows.Xps
Imports System.Linq
Imports Calritro.View.Common.BLInvoice
Imports calritrobusiness.BLclasses
Imports Calritro.View.Presenter.StaffCommission
Imports Calritro.View.Presenter.Sale
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Sale
Imports Calritro.View.Presenter

Partial Public Class frmRetailNew
    Inherits callarel.frmBase

#Region "Defination"
#Region "Declarations"

#Region "Property"
    ''' <summary>
    ''' Set in ListSale to the sale's tblSaleOrderLayawayItems table, which is Nothing when the
    ''' loaded dataset has no table of that name.
    ''' </summary>
    Private dtSaleOrderLayawayItems As Object

#Region "EE Constants"
    ''' <summary>
    ''' Network ID compared with mNetworkID to route to the EE wizard, and written into mNetworkID
    ''' by AutoLaodEECobnectionWizard.
    ''' </summary>
    Private Const EE_NETWORK_ID As Integer = 21
#If False Then ' repeat of a member built from its fuller copy in another piece
    Private Const EE_EBUSINESS_PROCESS_ID As Integer = 14
#End If
#End Region

#Region "MVNO CONSTANTS"
    ''' <summary>
    ''' EBusiness process ID used by the MVNO branch in three ways: to find the process row whose
    ''' SupplierID is checked for a site code, to pick MVNO tariff rows in dtConnection, and as a
    ''' property handed to the MVNO wizard.
    ''' </summary>
    Private Const MVNO_EBUSINESS_PROCESS_ID As Integer = 15
#End Region

#End Region

#End Region

    ''' <summary>
    ''' Handles OnConnectionWizardClicked event.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnConnectionWizardClicked()
        Try
            ' T-Mobile branch. When bIntegratedConnection is False, every network, EE and MVNO
            ' included, falls through to the generic wizard in the final Else.
            If bIntegratedConnection AndAlso mNetworkID = CInt(Common.NETWORK.T_MOBILE) Then


                ' The wizard is given this form's connection, component, insurance and proof
                ' tables plus the sale and customer IDs, and the OK path below reads its result
                ' back from the same instance.
                Dim sCommandTMobile As New frmSaleConnectionWizardTMobile(mNetworkID, mConnectionType, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, "", mServiceProviderID, False, Nothing, True, drSaleCustomer)
                sCommandTMobile.CalritroOwner = Me
                sCommandTMobile.AllowViewProofs = bAllowViewProofs
                Dim ProductIDs() As Integer
                If ProductIDs IsNot Nothing Then sCommandTMobile.ProductIDs = ProductIDs
                sCommandTMobile.StartPosition = FormStartPosition.CenterParent
                ' The retail form stays hidden while the wizard is modal and is shown again only
                ' on OK; the other outcome closes it instead.
                Me.Hide()
                If (sCommandTMobile.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Me.Visible = True
                    ' TariffAndOption and CreditClass are read here, before Dispose at the end of
                    ' the branch, because they come from the wizard instance.
                    dsCreditCheckDetails = sCommandTMobile.TariffAndOption
                    strCreditClass = sCommandTMobile.CreditClass
                    If dtConnection IsNot Nothing And dsCreditCheckDetails IsNot Nothing Then
                        If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            ' Counts connection rows whose tariff belongs to the SIM process. The
                            ' same filter is run again below and indexed with intTariff - 1, so
                            ' only the last matching row's ConnectionID is used; for example,
                            ' three SIM rows give intTariff = 3 and the row at index 2.
                            Dim intTariff As Integer = dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM).Length
                            If intTariff > 0 Then
                                ' Remove followed by Add replaces any earlier entry for that
                                ' ConnectionID, so running the wizard again for the same
                                ' connection keeps only the newest tariff dataset and raises no
                                ' duplicate-key error.
                                If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariff - 1)("ConnectionID")) Then
                                    lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariff - 1)("ConnectionID"))
                                End If
                                lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariff - 1)("ConnectionID"), dsCreditCheckDetails)
                            End If
                        End If
                    End If
                    ' Action buttons are re-enabled only when the sale already has detail rows;
                    ' with an empty dvSOD their state is left unchanged.
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True)
                    End If
                Else
                    ' Any result other than OK ends the retail form as well, reporting Abort to
                    ' whatever opened it.
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                sCommandTMobile.Dispose()
            ElseIf bIntegratedConnection AndAlso mNetworkID = EE_NETWORK_ID Then
                ' Same flow as the T-Mobile branch, except that tariff rows are matched on
                ' EE_EBUSINESS_PROCESS_ID instead of the SIM process.
                Dim sCommandEE As New frmSaleConnectionWizardEE(mNetworkID, mConnectionType, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, "", mServiceProviderID, False, Nothing, True, drSaleCustomer)
                sCommandEE.CalritroOwner = Me
                sCommandEE.AllowViewProofs = bAllowViewProofs
                Dim ProductIDs() As Integer
                If ProductIDs IsNot Nothing Then sCommandEE.ProductIDs = ProductIDs
                sCommandEE.StartPosition = FormStartPosition.CenterParent
                Me.Hide()
                If (sCommandEE.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Me.Visible = True
                    dsCreditCheckDetails = sCommandEE.TariffAndOption
                    strCreditClass = sCommandEE.CreditClass
                    If dtConnection IsNot Nothing And dsCreditCheckDetails IsNot Nothing Then
                        If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            Dim intTariff As Integer = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                            If intTariff > 0 Then
                                If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID")) Then
                                    lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"))
                                End If
                                lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"), dsCreditCheckDetails)
                            End If
                        End If
                    End If
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True)
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                sCommandEE.Dispose()
            ElseIf bIntegratedConnection AndAlso mNetworkID = MVNO_NETWORK_ID Then


                ' To resolve supplier site not configured when do mvno connection 
                Dim iSiteID As Integer = cSession.LogedInSiteID
                Dim dTempSupplierSite As DataSet
                Dim dRowUserSite() As DataRow
                ' Guard chain: the logged-in site must be in the session site list, the MVNO
                ' process must be in the session process list, and the web service must return at
                ' least one tblSupplierSite row for that process's supplier, site and dealer.
                ' Failing any step shows the same message and leaves before the wizard is created,
                ' so the form is never hidden.
                If (cSession.SiteList IsNot Nothing AndAlso cSession.SiteList.Tables.Contains("tblSite") AndAlso cSession.SiteList.Tables("tblSite").Rows.Count > 0) Then
                    dRowUserSite = cSession.SiteList.Tables("tblSite").Select("SiteID =" & iSiteID)
                    If (dRowUserSite.Length > 0) Then
                        Dim dRowEbusinessProcess() As DataRow
                        If (cSession.EBusinessProcessList IsNot Nothing AndAlso cSession.EBusinessProcessList.Tables.Contains("tblEbusinessProcess") AndAlso cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Rows.Count > 0) Then
                            dRowEbusinessProcess = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID=" & MVNO_EBUSINESS_PROCESS_ID)
                            If (dRowEbusinessProcess.Length > 0) Then
                                ' Passes 0 as the first argument, with the SupplierID taken from
                                ' the first matching process row.
                                dTempSupplierSite = oWS.GetSupplierSiteCode(0, CInt(dRowEbusinessProcess(0)("SupplierID")), iSiteID, cSession.DealerCode)
                                If (dTempSupplierSite Is Nothing OrElse Not dTempSupplierSite.Tables.Contains("tblSupplierSite") OrElse dTempSupplierSite.Tables("tblSupplierSite").Rows.Count = 0) Then
                                    mCommon.MsgBox("Please configure IQ Mobile supplier site code.", MsgBoxStyle.Critical, "calritro connect")
                                    Exit Sub
                                End If
                            Else
                                mCommon.MsgBox("Please configure IQ Mobile supplier site code.", MsgBoxStyle.Critical, "calritro connect")
                                Exit Sub
                            End If
                        Else
                            mCommon.MsgBox("Please configure IQ Mobile supplier site code.", MsgBoxStyle.Critical, "calritro connect")
                            Exit Sub
                        End If
                    Else
                        mCommon.MsgBox("Please configure IQ Mobile supplier site code.", MsgBoxStyle.Critical, "calritro connect")
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("Please configure IQ Mobile supplier site code.", MsgBoxStyle.Critical, "calritro connect")
                    Exit Sub
                End If
                '-----------------------------------------
                Dim sCommand As New frmSaleConnectionWizardMVNO(mNetworkID, mConnectionType, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, "", mServiceProviderID, False, Nothing, True, drSaleCustomer)
                ' The MVNO network and process IDs are handed to the wizard through properties
                ' before it is shown.
                sCommand.MVNO_NETWORK_ID = MVNO_NETWORK_ID
                sCommand.MVNO_EBUSINESS_PROCESS_ID = MVNO_EBUSINESS_PROCESS_ID
                sCommand.CalritroOwner = Me
                sCommand.AllowViewProofs = bAllowViewProofs
                Dim ProductIDs() As Integer
                If ProductIDs IsNot Nothing Then sCommand.ProductIDs = ProductIDs
                sCommand.StartPosition = FormStartPosition.CenterParent
                Me.Hide()
                If (sCommand.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Me.Visible = True
                    dsCreditCheckDetails = sCommand.TariffAndOption
                    strCreditClass = sCommand.CreditClass
                    If dtConnection IsNot Nothing And dsCreditCheckDetails IsNot Nothing Then
                        If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            ' Only MVNO-process tariff rows are looked at; the last one's
                            ' ConnectionID receives the new tariff dataset, replacing any older
                            ' entry.
                            Dim intTariff As Integer = dtConnection.Select("TariffEbusinessProcessID=" & MVNO_EBUSINESS_PROCESS_ID).Length
                            If intTariff > 0 Then
                                If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & MVNO_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID")) Then
                                    lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & MVNO_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"))
                                End If
                                lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & MVNO_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"), dsCreditCheckDetails)
                            End If
                        End If
                    End If
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True)
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                sCommand.Dispose()

            Else
                ' Generic wizard. Unlike the network-specific ones, it also takes
                ' iConnectionCategory and two trailing arguments (0, Nothing), and receives the
                ' fulfilment site through iFullFillmentSiteID.
                Dim sCommand As New frmSaleConectionWizardNEW(mNetworkID, mConnectionType, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, iConnectionCategory, "", mServiceProviderID, False, Nothing, True, drSaleCustomer, 0, Nothing)
                sCommand.CalritroOwner = Me
                sCommand.AllowViewProofs = bAllowViewProofs
                Dim ProductIDs() As Integer
                If ProductIDs IsNot Nothing Then sCommand.ProductIDs = ProductIDs
                sCommand.iFullFillmentSiteID = iFullfilmentSiteID
                sCommand.StartPosition = FormStartPosition.CenterParent
                Me.Hide()
                If (sCommand.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Me.Visible = True
                    dsCreditCheckDetails = sCommand.TariffAndOption
                    strCreditClass = sCommand.CreditClass
                    If dtConnection IsNot Nothing And dsCreditCheckDetails IsNot Nothing Then
                        If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            ' Both SIM and EE tariff rows are checked here, so one wizard run can
                            ' store the same dsCreditCheckDetails under two ConnectionIDs, one for
                            ' each process.
                            Dim intTariffSIM As Integer = dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM).Length
                            Dim intTariffEE As Integer = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                            If intTariffSIM > 0 Then
                                If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariffSIM - 1)("ConnectionID")) Then
                                    lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariffSIM - 1)("ConnectionID"))
                                End If
                                lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & Common.EBusinessProcess.SIM)(intTariffSIM - 1)("ConnectionID"), dsCreditCheckDetails)
                            End If
                            If intTariffEE > 0 Then
                                If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariffEE - 1)("ConnectionID")) Then
                                    lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariffEE - 1)("ConnectionID"))
                                End If
                                lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariffEE - 1)("ConnectionID"), dsCreditCheckDetails)
                            End If
                        End If
                    End If
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True)
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                sCommand.Dispose()
            End If
        Catch ex As Exception
            ' The caught exception is passed on to the caller; form visibility and the shared
            ' tables stay as they were at the moment of failure.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Opens the EE wizard directly with credit-check data already gathered. It first overwrites
    ''' mNetworkID, mConnectionType and mServiceProviderID with the EE values, so code that runs
    ''' afterwards sees an EE connection.
    ''' </summary>
    Private Sub AutoLaodEECobnectionWizard()
        mNetworkID = EE_NETWORK_ID
        mConnectionType = iEEConnectionTypeID
        mServiceProviderID = iEEServiceProviderID
        ' This constructor overload also takes the salesperson label text, the credit-class
        ' dataset, the auto-load flag, the credit-check ID and dtCreditCheck.
        Dim sCommand As New frmSaleConnectionWizardEE(mNetworkID, mConnectionType, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, mServiceProviderID, dsNetworkIntegCreditClassByID, bEEAutoLoadEEConnectionVizard, iEENetworkIntegCreditCheckID, False, dtCreditCheck, True, drSaleCustomer)
        sCommand.CalritroOwner = Me
        sCommand.AllowViewProofs = bAllowViewProofs
        sCommand.StartPosition = FormStartPosition.CenterParent

        ' The auto-load flag, credit-check ID and credit-class dataset are set again through
        ' properties after construction, and the flag is forced to True whatever
        ' bEEAutoLoadEEConnectionVizard held.
        sCommand.bAutoLoadEEConnectionVizard = True
        sCommand.iNetworkIntegCreditCheckID = iEENetworkIntegCreditCheckID
        sCommand.dsNetworkIntegCreditClassByID = dsNetworkIntegCreditClassByID
        Me.Hide()

        If (sCommand.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Me.Visible = True
            dsCreditCheckDetails = sCommand.TariffAndOption
            strCreditClass = sCommand.CreditClass
            If dtConnection IsNot Nothing And dsCreditCheckDetails IsNot Nothing Then
                If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                    ' Only EE-process tariff rows count here; the last matching row's ConnectionID
                    ' gets the new tariff dataset, replacing any older entry.
                    Dim intTariff As Integer = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                    If intTariff > 0 Then
                        If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID")) Then
                            lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"))
                        End If
                        lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(intTariff - 1)("ConnectionID"), dsCreditCheckDetails)
                    End If
                End If
            End If
            If dvSOD.Count > 0 Then
                ChangeButtonState(True, True, True, True)
            End If
        Else
            ' Cancelling the auto-loaded wizard closes the retail form with Abort, as the
            ' button-driven paths do.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
        sCommand.Dispose()
    End Sub


    ''' <summary>
    ''' Reloads every sale table for SaleOrderID and refreshes the form. A positive ID fetches the
    ''' order from the web service, while zero or a negative ID starts from an empty schema.
    ''' </summary>
    Private Sub ListSale(ByVal SaleOrderID As Integer)
        Try
            ' Stays 0 when system setting 1082 is absent, which skips the VoucherMe setup below.
            Dim VoucherMeEbusinessProcessId As Object = 0
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082").Length > 0 Then
                VoucherMeEbusinessProcessId = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082")(0)("Value")
            End If
            ' VoucherMe is switched on only when the configured process row has both a non-empty
            ' Password and a non-empty AddressToSend, and that address also becomes
            ' VoucherMeTpointURL. IsVoucherMeAllowed is only ever set to True here and is never
            ' reset.
            If VoucherMeEbusinessProcessId > CInt(0) Then
                Dim dtEBusinessProcess As DataTable = cSession.EBusinessProcessList.Tables("tblEbusinessProcess")
                Dim Password As String = dtEBusinessProcess.Select("EBusinessProcessID=" + VoucherMeEbusinessProcessId)(0)("Password")
                Dim Key As String = dtEBusinessProcess.Select("EBusinessProcessID=" + VoucherMeEbusinessProcessId)(0)("AddressToSend")
                If Password.Length > 0 AndAlso Key.Length > 0 Then
                    Me.IsVoucherMeAllowed = True
                    Me.VoucherMeTpointURL = dtEBusinessProcess.Select("EBusinessProcessID=" + VoucherMeEbusinessProcessId)(0)("AddressToSend")

                End If
            End If

            ' Empties the rows of the previous dataset before ds is replaced below.
            ds.Clear()
            FormatAndPopulatePromotions()

            If SaleOrderID > 0 Then
                ds = oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)
            Else
                ' Clone copies the cached empty schema without any rows, so a new sale gets its
                ' own tables instead of writing into the session cache.
                ds = cSession.dsSaleEmptyCache.Clone
            End If

            If Not mbDisplaySaleOrder Then
                ' Outside display mode, a row-less copy of the inventory table's structure is kept
                ' in dtInventoryClone.
                If dtInventory IsNot Nothing Then dtInventoryClone = dtInventory.Clone
            End If

            ' The connection wizards and the display routines read these fields, so they must be
            ' reassigned from the new ds before any of those run.
            dtConnection = ds.Tables("tblConnection")
            dtConnectionComponent = ds.Tables("tblConnectionComponent")


            dtSaleOrderTemplate = ds.Tables("tblSaleOrderTemplate")
            dtSaleOrder = ds.Tables("tblSaleOrder")
            dtSaleOrderDetail = ds.Tables("tblSaleOrderDetail")
            dtSaleOrderItem = ds.Tables("tblSaleOrderItem")
            dtSaleOrderVoucherItem = ds.Tables("tblSaleOrderVoucherItem")
            dtInvoice = ds.Tables("tblInvoice")
            dtInvoiceDetail = ds.Tables("tblInvoiceDetail")


            ' The audit tables come from session blank data through Copy, which gives this sale
            ' its own instances rather than the shared session tables.
            dtInventoryAudit = cSession.BlankData.Tables("tblInventoryAudit").Copy
            dtInventoryAuditDetail = cSession.BlankData.Tables("tblInventoryAuditDetail").Copy

            dtInsurance = ds.Tables("tblInsurance")
            dtProof = ds.Tables("tblProof")
            dtProofConnection = ds.Tables("tblProofConnection")
            dtProofCustomer = ds.Tables("tblProofCustomer")
            dtCreditCheck = ds.Tables("tblCreditCheck")
            dtSaleOrderLayaway = ds.Tables("tblSaleOrderLayaway")
            dtSaleOrderLayawayItems = ds.Tables("tblSaleOrderLayawayItems")
            ' Layaway details are loaded only for an editable layaway sale, and only after the
            ' layaway tables above are assigned.
            If Not mbDisplaySaleOrder And mbLayawaySaleOrder Then
                LoadDetailForLayawaySale()
            End If

            ' The grid edits detail rows through this view. With AllowNew and AllowDelete off,
            ' rows cannot be added or removed through the view, only by code.
            dvSOD = dtSaleOrderDetail.DefaultView
            With dvSOD
                .AllowEdit = True
                .AllowNew = False
                .AllowDelete = False
            End With
            dgvProducts.DataSource = dvSOD
            If dtSaleOrder.Rows.Count > 0 Then
                ' A DBNull FulfillmentSiteIDNew in the first sale order row becomes 0.
                xLayawayFulfillmentSiteId = IIf(IsDBNull(dtSaleOrder.Rows(0)("FulfillmentSiteIDNew")), 0, dtSaleOrder.Rows(0)("FulfillmentSiteIDNew"))
            End If
            ' Tests the field iSaleOrderID, not the SaleOrderID argument, so the display and
            ' totals steps depend on what the field holds at call time.
            If iSaleOrderID > 0 Then
                DisplaySale()
                DisplaySaleDetails()
                ' The kit-fund discount is spread over the lines before CalculateTotal and
                ' CalculateGP so that both include it; the step is skipped when the amount is
                ' zero.
                If Not dDecKitFundDiscountAmount = 0 Then
                    AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
                End If
                CalculateTotal()
                CalculateGP()
                InitializeAverageCost()


            End If

            If mbDisplaySaleOrder Then
                ' Format(0.0, "#0.00") yields "0.00", so display mode always sets the account
                ' balance to 0.
                dAccountBalance = CDec(Format(0.0, "#0.00"))
            End If

            ' Only a negative ID resets the controls for a new sale; an ID of 0 loads the empty
            ' schema without this reset.
            If SaleOrderID < 0 Then
                ResetControlsOnNew()
            End If

            ' Control state, navigation, staff commission and the navi band are refreshed only
            ' after the tables and totals are in place.
            SetDisplaySaleOrderControls()
            SetNavigationButton()

            ShowHideStaffCommission()
            ShowHideNaviBandOnSaleOrderStatus()

            mCommon.CallGarbageCollector()

            ' Zero and negative IDs both get the welcome-letter template attached, called with 0,
            ' 0.
            If SaleOrderID <= 0 Then
                AttachWelcomeLetterTemplateToSaleOrder(0, 0)
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Sub


#End Region




End Class
