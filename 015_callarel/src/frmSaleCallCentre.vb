' Runs the call-centre sale order screen. The constructors fill form-level state, such as the
' order ID, the phone number or a full set of order tables already loaded by a caller. The Load
' handler then checks the user, the default location and the stock site, and either starts a new
' order or opens an existing one. The connection buttons hand the same DataTable objects to the
' wizard, view and selection dialogs, then recompute totals, button states and status check boxes
' from those tables. With Option Compare Text, every string comparison with = in this file ignores
' case, so "view connection" matches "View Connection".
Option Compare Text

Imports Calritro.View.Common

Public Class frmSaleCallCentre

#Region " Class level variables "
    ''' <summary>
    ''' Index into ConnectionIDs that Load uses to pick the order to open when more than one ID is
    ''' present. It starts at 0, which is the first entry.
    ''' </summary>
    Private miCurrentElement As Integer = 0
    ''' <summary>
    ''' Filled only by the phone-number constructor and handed to the connection wizard when a
    ''' connection is added. It stays empty for every other constructor.
    ''' </summary>
    Private msPhoneNumber As String = ""
#End Region

#Region " Constructors "

    ''' <summary>
    ''' Runs only the designer and IniSettings setup, so Load works from the field values the form
    ''' already holds for the new-or-existing order decision.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
    End Sub
    Sub New(ByVal ForEdit As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
    End Sub

    ''' <summary>
    ''' Stores the order ID that Load opens in its existing-order branch. Clearing mbLoadingOnly
    ''' makes Load call SetStatusCheckBoxes(True) instead of refreshing inventory and checking
    ''' unavailable products.
    ''' </summary>
    Sub New( _
    ByVal ForEdit As Boolean, _
    ByVal SaleOrderID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
        miSaleOrderID = SaleOrderID
        mbLoadingOnly = False
    End Sub
    ''' <summary>
    ''' Keeps the caller's phone number so the add-connection wizard can be opened with it already
    ''' set.
    ''' </summary>
    Sub New( _
   ByVal PhoneNumber As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
        msPhoneNumber = PhoneNumber
    End Sub
    ''' <summary>
    ''' Takes an order whose tables the caller has already loaded, so Load does not fetch them
    ''' again. The StcockSiteID argument is not kept; Load gets the site from GetStockSite instead.
    ''' </summary>
    Public Sub New( _
ByVal StcockSiteID As Integer, _
 ByVal SaleOrderTable As DataTable, _
 ByVal SaleOrderDetailTable As DataTable, _
 ByVal SaleOrderItemTable As DataTable, _
 ByVal ConnectionTable As DataTable, _
 ByVal ConnectionComponentTable As DataTable, _
 ByVal ConnectionComponentCommission As DataTable, _
 ByVal ConnectionComponentCashBack As DataTable, _
 ByVal InsuranceTable As DataTable, _
 ByVal ProofTable As DataTable, _
 ByVal ProofConnectionTable As DataTable, _
 ByVal ProofCustomerTable As DataTable, _
 ByVal CustomerDetail As DataSet, _
 ByVal CreditCheckTable As DataTable, _
 ByVal SaleOrderDetailsTempTable As DataTable, _
 ByVal InventoryAudit As DataTable, _
 ByVal InventoryAuditDetail As DataTable, _
 ByVal SaleLimit As Decimal, _
 ByVal MinimumMargin As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
        ' The product lookup tables come from the session cache rather than from the parameters,
        ' so they must already be in cSession.dsCache under these names.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")


        dtSaleOrder = SaleOrderTable
        dtSaleOrderDetail = SaleOrderDetailTable
        dtSaleOrderItem = SaleOrderItemTable
        dtConnection = ConnectionTable
        dtConnectionComponent = ConnectionComponentTable
        dtConnectionComponentCommission = ConnectionComponentCommission
        dtConnectionComponentCashBack = ConnectionComponentCashBack
        dtInsurance = InsuranceTable
        dtProof = ProofTable
        dtProofConnection = ProofConnectionTable
        dtProofCustomer = ProofCustomerTable
        dsCustomerDetail = CustomerDetail
        dtCreditCheck = CreditCheckTable
        dtSaleOrderDetailsTemp = SaleOrderDetailsTempTable
        ' The order ID is read from the first row of the sale order table, so that table needs at
        ' least one row. Rows(0) on an empty table throws here, inside the constructor.
        miSaleOrderID = dtSaleOrder.Rows(0)("SaleOrderID")
        dtInventoryAuditDetail = InventoryAuditDetail
        dtInventoryAudit = InventoryAudit
        mdSaleLimit = SaleLimit
        mdMinimumMargin = MinimumMargin
        ' With mbEdit set, the edit wizard gets False for its mbEdit-dependent argument, and the
        ' post-edit refresh of inventory and unavailable products runs.
        mbEdit = True
        ' Tells Load that the order data is already present, so it refreshes inventory and
        ' validates products instead of only setting the check boxes for editing.
        mbLoadingOnly = True
    End Sub

#End Region

#Region "Form Events"

    Private Sub frmSaleCallCentre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The outer Finally restores the normal mouse pointer on every exit, including the early
        ' Returns and the path through the exception handler.
        Try
            Dim dsCustomerDataSet As DataSet
            Dim oWSAuth As Calritro.View.Common.ws.cSalestarAuthentication
            Try
                ' Close does not leave this method, so each check returns after closing the form.
                If Not IsValidUser(mCommon.SaleOrderChannel.CallCentre, cSession.LogedInEmployeeID) Then
                    Me.Close()
                    Return
                End If
                If Not IsDefaultLocationExist() Then
                    Call mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "salestar connect")
                    Me.Close()
                    Return
                End If

                ' The stock site must come back positive; zero or a negative value closes the form
                ' before any order is loaded. The sale limit, margin and mandatory flags passed
                ' here are read again further down, for example mbIsCv2AvsMandetory for the
                ' CV2/AVS check box.
                miStcockSiteID = GetStockSite(miSaleOrderChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)

                If miStcockSiteID <= 0 Then
                    Me.Close()
                    Return
                End If

                ' Shows the campaign and T&C controls and hides order reference, PO and quotation,
                ' which are not part of a call-centre order.
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Text_CallCentre"))
                cboCampaignCode.Visible = True
                chkTCRead.Visible = True
                txtOrderRef.Visible = False
                chkPO.Visible = False
                chkQuotation.Visible = False


                ' Record navigation is only possible when a set of connection IDs was supplied to
                ' the form.
                If ConnectionIDs Is Nothing Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                Else
                    btnNavigateNext.Enabled = True
                    btnNavigatePrevious.Enabled = True
                End If
                chkCv2Avs.Visible = mbIsCv2AvsMandetory
                ' Inventory is refreshed only when the stock site differs from the site the user
                ' is logged in at.
                If cSession.LogedInSiteID <> miStcockSiteID Then
                    Call RefreshInventoryDetails(False, True)
                End If
                ' On a new sale, a customer row already held in drSaleCustomer is used as is.
                ' Otherwise the customer is fetched by ID from the web service.
                If mbForNewSale Then
                    Call NewSaleOrder()
                    If iCustomerID > 0 Then
                        If Not drSaleCustomer Is Nothing Then
                            SaleCustomer(True, True, True) = drSaleCustomer
                        Else
                            ' The shared web-service proxy is given the session credentials before
                            ' each call, because the customer lookup uses whatever authentication
                            ' value the proxy holds.
                            oWSAuth = New Calritro.View.Common.ws.cSalestarAuthentication
                            oWSAuth.UserName = cSession.UserName
                            oWSAuth.Password = cSession.Password
                            Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oWSAuth
                            dsCustomerDataSet = Calritro.View.Common.Common.oWS.CustomerList(iCustomerID, miCheckCreditTerms, cSession.DealerCode)
                            ' Only the first returned row becomes the sale customer. With no rows,
                            ' no customer is set and the new order continues.
                            If Not dsCustomerDataSet.Tables(0) Is Nothing Then
                                If dsCustomerDataSet.Tables(0).Rows.Count > 0 Then
                                    SaleCustomer(True, True, True) = dsCustomerDataSet.Tables(0).Rows(0)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' An existing order is opened only when an order ID is known; with an ID of 0
                    ' nothing is loaded.
                    If miSaleOrderID > 0 Then
                        If Not ConnectionIDs Is Nothing Then
                            ' With more than one connection ID, the ID chosen by miCurrentElement
                            ' replaces the constructor's order ID. For example, with {15, 22} and
                            ' index 0, order 15 opens. With exactly one ID, the constructor's
                            ' value is kept.
                            If ConnectionIDs.Length > 1 Then miSaleOrderID = ConnectionIDs(miCurrentElement)

                        End If
                        Call OpenSaleOrder()
                        SetControlsForReturnRejectionSaleorders(False)
                        ' When the caller supplied the tables, button states, inventory and
                        ' product availability are recomputed, but only if the order has detail
                        ' lines.
                        If mbLoadingOnly Then
                            If dvSOD.Count > 0 Then
                                ChangeButtonState(True, True, True, True, False)
                                Call RefreshInventoryDetails(True)
                                Call ValidateAllUnavailableProducts()
                            End If
                            SetStatusCheckBoxes()

                        Else
                            SetStatusCheckBoxes(True)
                        End If

                        ' A cancelled order hides the whole tool strip, so no action buttons are
                        ' set for it.
                        If dtSaleOrder.Rows(0)("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                            ToolStripContainer1.Visible = False

                        Else
                            SetActionButton()
                        End If

                    End If

                End If

            Catch ex As Exception
                ' Any failure while loading shows the message and closes the form rather than
                ' leaving it half filled.
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                Me.Close()

            End Try
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnAddConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConnection.Click
        Try
            Dim frm As frmCallCentreConnectionWizard
            Dim dsCustomerDataSet As DataSet
            ' Opens the wizard in create mode on this form's own tables, with 0 for both numeric
            ' IDs, so no existing connection is preselected.
            frm = New frmCallCentreConnectionWizard( _
                                                mCommon.ConnectionStatus.CreateConnection _
                                                , miStcockSiteID _
                                                , mbConnectionProofMandatory _
                                                , dtSaleOrder _
                                                , dtSaleOrderDetail _
                                                , dtSaleOrderItem _
                                                , dtConnection, dtConnectionComponent _
                                                , dtConnectionComponentCommission _
                                                , dtConnectionComponentCashBack _
                                                , dtInsurance _
                                                , dtProof _
                                                , dtProofConnection _
                                                , dtProofCustomer _
                                                , dsCustomerDetail _
                                                , dtCreditCheck _
                                                , dtSaleOrderDetailsTemp _
                                                , 0 _
                                                , 0 _
                                                , False _
                                                , False _
                                                , iSalePersonID _
                                                , iFulfillemntSiteID _
                                                , True)
            frm.PhoneNumber = msPhoneNumber


            frm.IsManualSale = chkManualSale.Checked
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            ' When a customer is already chosen, it is re-read from the service by ID and given to
            ' the wizard. An empty result throws at Rows(0), which the handler's Catch reports.
            If iCustomerID > 0 Then
                Dim oWSAuth As New Calritro.View.Common.ws.cSalestarAuthentication
                oWSAuth.UserName = cSession.UserName
                oWSAuth.Password = cSession.Password
                Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oWSAuth
                dsCustomerDataSet = Calritro.View.Common.Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                frm.SaleCustomer(True) = dsCustomerDataSet.Tables(0).Rows(0)
            End If
            ' A cancelled wizard leaves without any refresh. The recalculation below runs only
            ' after OK.
            If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                frm.Dispose()
                Exit Sub
            Else
                frm.Dispose()
                ' Manual sale can no longer be toggled once ds holds any connection rows, and
                ' becomes available again when it holds none.
                If Not ds Is Nothing Then
                    If ds.Tables.Contains("tblConnection") Then
                        If ds.Tables("tblConnection").Rows.Count > 0 Then
                            chkManualSale.Enabled = False
                        Else
                            chkManualSale.Enabled = True

                        End If
                    End If
                End If

                ' After a connection is added, buttons, inventory and product availability are
                ' refreshed only when detail lines exist. Status check boxes and the duplicate
                ' check always run.
                If dvSOD.Count > 0 Then
                    ChangeButtonState(True, True, True, True, False)
                    Call RefreshInventoryDetails(True)
                    Call ValidateAllUnavailableProducts()
                End If
                SetStatusCheckBoxes()
                Call ValidateDuplicate()

            End If

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub
    ''' <summary>
    ''' Decides between viewing and editing. If every current connection is non-editable, the whole
    ''' set is offered for viewing first. One connection is then chosen, automatically when only one
    ''' current row exists. A non-editable choice opens the viewer; an editable one opens the
    ''' wizard.
    ''' </summary>
    Private Sub btnEditConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditConnection.Click
        Try

            Dim i As Integer
            Dim ConnectionID As Integer = 0
            Dim aConnectionIDExeption() As Integer
            Dim aConnectionID() As Integer
            Dim drConnection As DataRow
            Dim frmCv As frmConnectionView
            If dtConnection.Rows.Count = 0 Then
                Call ShowMassage(btnEditConnection.Text)
                Exit Sub
            End If

            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' ReDim with Rows.Count as the upper bound makes one more slot than there are
                ' rows. For example, 2 rows give 3 slots, and unfilled slots keep 0.
                ReDim aConnectionIDExeption(dtConnection.Rows.Count)
                ' Select with only a filter returns current rows, while Rows.Count also counts
                ' rows marked Deleted, so i is compared with the count of current rows.
                For Each drConnection In dtConnection.Select("ConnectionStatusID not in (1,2) ")

                    aConnectionIDExeption.SetValue(drConnection("ConnectionID"), i)
                    i = i + 1
                Next

                If i = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length Then
                    ' When the button already reads View Connection, the viewer opens without
                    ' asking. Otherwise the user must agree to view instead of edit.
                    If ShowMassageForNonEditable(btnEditConnection.Text) Then
                        frmCv = New frmConnectionView
                        frmCv.SalestarOwner = Me
                        frmCv.ConnectionIDs = aConnectionIDExeption
                        If frmCv.ShowDialog <> Windows.Forms.DialogResult.OK Then
                            frmCv.Dispose()

                            Exit Sub
                        Else
                            frmCv.Dispose()

                        End If
                    Else
                        Exit Sub
                    End If

                End If
            End If

            ' After the viewer returns OK, control continues here to the choice of a single
            ' connection.
            If dtConnection.Rows.Count = 0 Then Exit Sub

            ' Exactly one current row is chosen without asking. Otherwise the selection dialog
            ' supplies the ID, and a result of 0 ends at the no-connection message at the end of
            ' the handler.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                ConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If

            If ConnectionID = 0 Then
                Dim frm As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, False)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                ConnectionID = frm.ConnectionID
                frm.Dispose()
            End If

            If ConnectionID <> 0 Then
                ' Statuses 1 and 2 are the only ones treated as editable. Any other status on the
                ' chosen connection routes it to the read-only viewer.
                If dtConnection.Select("ConnectionStatusID not in (1,2) and ConnectionID = " & ConnectionID).Length > 0 Then
                    If ShowMassageForNonEditable(btnEditConnection.Text) = True Then
                        ' ReDim (1) gives two slots: the chosen ID at index 0 and 0 at index 1.
                        ReDim aConnectionID(1)
                        aConnectionID.SetValue(ConnectionID, 0)
                        Dim frm As New frmConnectionView
                        frm.SalestarOwner = Me
                        frm.ConnectionIDs = aConnectionID
                        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                            frm.Dispose()
                            Exit Sub
                        Else
                            frm.Dispose()
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    ' The editable connection is reopened in the wizard by its ID, still with the
                    ' CreateConnection status. The IIf argument is True only when mbEdit is False.
                    Dim frm As New frmCallCentreConnectionWizard( _
                                                                 mCommon.ConnectionStatus.CreateConnection _
                                                                 , miStcockSiteID _
                                                                 , mbConnectionProofMandatory _
                                                                 , dtSaleOrder _
                                                                 , dtSaleOrderDetail _
                                                                 , dtSaleOrderItem _
                                                                 , dtConnection _
                                                                 , dtConnectionComponent _
                                                                 , dtConnectionComponentCommission _
                                                                 , dtConnectionComponentCashBack _
                                                                 , dtInsurance _
                                                                 , dtProof _
                                                                 , dtProofConnection _
                                                                 , dtProofCustomer _
                                                                 , dsCustomerDetail _
                                                                 , dtCreditCheck _
                                                                 , dtSaleOrderDetailsTemp _
                                                                 , 0 _
                                                                 , ConnectionID _
                                                                 , False _
                                                                  , IIf(mbEdit = True, False, True) _
                                                                   , iSalePersonID _
                                                                   , iFulfillemntSiteID _
                                                                   , False)

                    frm.SalestarOwner = Me
                    frm.IsManualSale = chkManualSale.Checked
                    frm.StartPosition = FormStartPosition.CenterScreen

                    Dim bAllowDispatch As Boolean
                    ' When the system setting row with ID 94 exists, its Value converted with
                    ' CBool decides this flag. A missing row leaves it False.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94").Length > 0 Then bAllowDispatch = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94")(0)("Value"))
                    Dim iFulFillmentSiteID As Integer
                    If bAllowDispatch Then
                        ' With the flag set, the site chosen in the fulfilment combo is used;
                        ' otherwise the logged-in site is used.
                        iFulFillmentSiteID = cmbFulFillmentSite.SelectedValue
                    Else
                        iFulFillmentSiteID = cSession.LogedInSiteID
                    End If

                    Dim bConnectAfterDispatching As Boolean = False
                    Dim drChannel() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & mCommon.SaleOrderChannel.CallCentre)
                    If drChannel.Length > 0 Then
                        ' The result depends only on the channel's bConnectAfterDispatching. When
                        ' it is False, the flag becomes True whether auto allocate is True or
                        ' False; when it is True, the flag becomes False. For example, {False,
                        ' True} gives True.
                        If drChannel(0)("bConnectAfterDispatching") = False AndAlso drChannel(0)("bSaleStockAutoAllocate") = True Then
                            bConnectAfterDispatching = True
                        ElseIf drChannel(0)("bConnectAfterDispatching") = False AndAlso drChannel(0)("bSaleStockAutoAllocate") = False Then
                            bConnectAfterDispatching = True
                        Else
                            bConnectAfterDispatching = False
                        End If
                    Else
                        ' With no call-centre channel row, the flag stays False.
                        bConnectAfterDispatching = False
                    End If
                    ' Passes the flag through the wizard's default indexed property, keyed by the
                    ' logged-in site ID.
                    frm(cSession.LogedInSiteID) = bConnectAfterDispatching


                    If iCustomerID > 0 Then
                        Dim oWSAuth As New Calritro.View.Common.ws.cSalestarAuthentication
                        Dim dsCustomerDataSet As DataSet
                        oWSAuth.UserName = cSession.UserName
                        oWSAuth.Password = cSession.Password
                        Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oWSAuth
                        dsCustomerDataSet = Calritro.View.Common.Common.oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                        frm.SaleCustomer(True) = dsCustomerDataSet.Tables(0).Rows(0)
                    End If

                    If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frm.Dispose()
                        Exit Sub

                    Else

                        frm.Dispose()

                    End If
                    ' Inventory and availability are refreshed after an edit only when the form is
                    ' in edit mode and has detail lines.
                    If mbEdit And dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True, False)
                        Call RefreshInventoryDetails(True)
                        Call ValidateAllUnavailableProducts()
                    End If
                    SetStatusCheckBoxes()
                    If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                        Dim blActive As Integer
                        Dim ConnectionID1 As Integer
                        If Not bSaleReturn Then
                            ' blActive is 0 when the button already reads View Connection.
                            ' Otherwise it is 1 if any connection has status 3, and in that case
                            ' the order is reloaded unless it is a sale return.
                            blActive = IIf(btnEditConnection.Text.Trim = "View Connection", 0, IIf(dtConnection.Select("ConnectionStatusID=3").Length > 0, 1, 0))

                            If blActive > 0 Then Call OpenSaleOrder()
                        End If
                        ' The non-editable connections (status outside 1 and 2) are counted again
                        ' after the edit.
                        ReDim aConnectionID(dtConnection.Rows.Count)
                        ConnectionID1 = 0
                        For Each drConnection In dtConnection.Select("ConnectionStatusID not in (1,2) ")


                            aConnectionID.SetValue(drConnection("ConnectionID"), ConnectionID1)
                            ConnectionID1 = ConnectionID1 + 1
                        Next
                        ' When every current connection is non-editable, the button is relabelled
                        ' View Connection. That raises TextChanged, which hides the separate view
                        ' button.
                        If ConnectionID1 = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length Then
                            btnEditConnection.Text = "View Connection"
                        End If

                    End If
                    Call ValidateDuplicate()
                End If


            Else
                Call ShowMassage(btnEditConnection.Text)
            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")


        End Try

    End Sub
    ''' <summary>
    ''' Keeps only one view entry point. The separate view button is hidden while the edit button
    ''' itself shows View Connection, matched without regard to case.
    ''' </summary>
    Private Sub btnEditConnection_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditConnection.TextChanged
        Try
            If btnEditConnection.Text = "View Connection" Then
                btnViewConnection.Visible = False
            Else
                btnViewConnection.Visible = True

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Follows the same shape as the edit handler, but only status 1 counts as not viewable, and no
    ''' edit wizard is ever opened.
    ''' </summary>
    Private Sub btnViewConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewConnection.Click
        Try

            Dim i As Integer
            Dim ConnectionID As Integer = 0
            Dim aConnectionIDExeption() As Integer
            Dim aConnectionID() As Integer
            Dim drConnection As DataRow
            Dim frmCv As frmConnectionView

            If dtConnection.Rows.Count = 0 Then
                mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub

            End If
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' The array is sized one past Rows.Count, as in the edit handler, so trailing
                ' slots hold 0.
                ReDim aConnectionIDExeption(dtConnection.Rows.Count)
                For Each drConnection In dtConnection.Select("ConnectionStatusID not in (1) ")

                    aConnectionIDExeption.SetValue(drConnection("ConnectionID"), i)
                    i = i + 1
                Next

                ' Here i is compared with Rows.Count, which includes rows marked Deleted. When any
                ' connection row is marked Deleted, the counts differ and the all-connections view
                ' is skipped.
                If i = dtConnection.Rows.Count Then
                    frmCv = New frmConnectionView
                    frmCv.SalestarOwner = Me
                    frmCv.ConnectionIDs = aConnectionIDExeption
                    If frmCv.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frmCv.Dispose()
                        Exit Sub
                    Else
                        frmCv.Dispose()
                    End If
                End If
            End If

            If dtConnection.Rows.Count = 0 Then Exit Sub

            ' A single current row is chosen directly; otherwise the selection dialog returns the
            ' ID, and 0 leads to the no-connection message.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                ConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If

            If ConnectionID = 0 Then
                Dim frm As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, False)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                ConnectionID = frm.ConnectionID
                frm.Dispose()
            End If

            If ConnectionID <> 0 Then
                ' Any status other than 1 can be viewed. A status-1 connection gets the
                ' no-connection message instead.
                If dtConnection.Select("ConnectionStatusID not in (1) and ConnectionID = " & ConnectionID).Length > 0 Then

                    ReDim aConnectionID(1)
                    aConnectionID.SetValue(ConnectionID, 0)
                    frmCv = New frmConnectionView
                    frmCv.SalestarOwner = Me
                    frmCv.ConnectionIDs = aConnectionID
                    If frmCv.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frmCv.Dispose()
                        Exit Sub
                    Else
                        frmCv.Dispose()
                    End If
                Else
                    mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "salestar connect")


                End If
            Else
                mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "salestar connect")


            End If
        Catch ex As Exception


            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub

#End Region

#Region "Buttons Events"

    ''' <summary>
    ''' Removes one connection and undoes what it added to the order. It takes one unit off each
    ''' connectable detail line its components point to, and does the same for the credit-check
    ''' deposit line. It drops new commission, credit-check and proof rows, then recalculates totals
    ''' and buttons.
    ''' </summary>
    Private Sub btnDeleteConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConnection.Click
        Try


            Dim iConnectionID As Integer = 0
            Dim CreditCheckID As Integer = 0
            If dtConnection.Rows.Count = 0 Then
                mCommon.MsgBox("There are no connection(s) to remove.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                iConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If
            If iConnectionID = 0 Then
                ' This selection dialog is built with an extra 0 and True, unlike the edit and
                ' view handlers.
                Dim frm As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, True)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                iConnectionID = frm.ConnectionID
                frm.Dispose()
            End If
            ' Any connection with status 3 on the order blocks every removal. The trackable-item
            ' check uses the connection chosen above.
            If dtConnection.Select("ConnectionStatusID=3").Length > 0 OrElse (Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Select("ISNULL(TrackableItemID,0)<>0 AND ConnectionID=" + iConnectionID.ToString).Length > 0) Then
                MessageBox.Show("Unable to remove connection(s) after selecting trackable details.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A connection ID of 0 skips the removal and the duplicate check. The manual-sale
            ' update at the end still runs.
            If iConnectionID <> 0 Then
                If mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_ConfirmConnectionDelete")), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                    ' In this mode, a connection with any component that has a despatch detail ID
                    ' above 0 cannot be removed.
                    If bEditSaleOrderRegardless Then
                        Dim drDis() As DataRow = dtConnectionComponent.Select("isnull(DespatchdetailID,0) > 0 and ConnectionID =" & iConnectionID)
                        If drDis.Length > 0 Then
                            mCommon.MsgBox("Unable to remove despatched connections.", MsgBoxStyle.Information, "salestar connect")
                            Exit Sub
                        End If
                    End If
                    Dim drConnection() As DataRow = dtConnection.Select("ConnectionID =" & iConnectionID)
                    If drConnection.Length > 0 Then
                        ' The credit check ID is read before Delete, because the deposit clean-up
                        ' further down needs it. A null leaves it 0, which then matches no
                        ' positive credit check ID.
                        If Not IsDBNull(drConnection(0)("CreditCheckID")) Then CreditCheckID = drConnection(0)("CreditCheckID")
                        ' DataRow.Delete drops a row still in Added state outright and only marks
                        ' older rows Deleted, so unsaved connections leave no trace.
                        drConnection(0).Delete()
                        Dim drComponent() As DataRow
                        Dim drSaleOrderTemp() As DataRow
                        Dim dr As DataRow
                        drComponent = dtConnectionComponent.Select("ConnectionID =" & iConnectionID)
                        For Each dr In drComponent
                            If dr.RowState = DataRowState.Added Or dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Unchanged Then
                                ' Each component takes one unit off its connectable detail line.
                                ' For example, with Quantity 2, SellingPrice 10, TotalTax 2 and
                                ' DiscountAmount 1, the line becomes Quantity 1 and Total 1 * ((10
                                ' + 2) - 1) = 11.
                                drSaleOrderTemp = dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr("SaleOrderDetailID") & " and bIsConnectable=True")

                                If drSaleOrderTemp.Length > 0 Then
                                    Dim dmySaleOrderTemp() As DataRow
                                    dmySaleOrderTemp = drSaleOrderTemp
                                    dmySaleOrderTemp(0)("Quantity") = dmySaleOrderTemp(0)("Quantity") - 1
                                    ' When the quantity falls below 1, the matching temp detail
                                    ' row is flagged bDeleted = 1 and the detail row itself is
                                    ' deleted.
                                    If drSaleOrderTemp(0)("Quantity") < 1 Then
                                        Dim dmySaleOrderDetailsTempTable() As DataRow
                                        dmySaleOrderDetailsTempTable = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" + drSaleOrderTemp(0)("SaleOrderDetailID").ToString)
                                        If dmySaleOrderDetailsTempTable.Length > 0 Then dmySaleOrderDetailsTempTable(0)("bDeleted") = 1
                                        drSaleOrderTemp(0).Delete()
                                    Else
                                        drSaleOrderTemp(0)("Total") = drSaleOrderTemp(0)("Quantity") * ((drSaleOrderTemp(0)("SellingPrice") + drSaleOrderTemp(0)("TotalTax")) - drSaleOrderTemp(0)("DiscountAmount"))
                                    End If
                                End If
                                ' Only commission rows still in Added state are deleted;
                                ' commission rows that already existed are left as they are.
                                If Not dtConnectionComponentCommission Is Nothing AndAlso dtConnectionComponentCommission.Rows.Count > 0 Then
                                    Dim drComponentCommision() As DataRow
                                    drComponentCommision = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & dr("ConnectionComponentID").ToString)
                                    Dim drComm As DataRow
                                    For Each drComm In drComponentCommision
                                        If drComm.RowState = DataRowState.Added Then drComm.Delete()
                                    Next
                                End If
                                dr.Delete()
                            End If
                        Next

                        Dim dv() As DataRow
                        ' updating credit check table
                        dv = dtCreditCheck.Select(" CreditCheckID =" & CreditCheckID, Nothing, DataViewRowState.CurrentRows)
                        If Not dv Is Nothing AndAlso dv.Length > 0 Then

                            Dim ProductID As Integer = IIf(IsDBNull(dv(0)("DepItem")), 0, dv(0)("DepItem"))
                            Dim Price As Decimal = IIf(IsDBNull(dv(0)("DepositAmt")), 0, dv(0)("DepositAmt"))
                            If ProductID > 0 Then
                                Dim dvSODCC() As DataRow
                                dvSODCC = dtSaleOrderDetail.Select(" ProductID =" & ProductID & " and isnull(SellingPrice,0)=" & Price, Nothing, DataViewRowState.CurrentRows)
                                If dvSODCC.Length > 0 Then


                                    dvSODCC(0)("Quantity") = dvSODCC(0)("Quantity") - 1
                                    ' Quantity 1 drops to 0 here, so the deposit line is deleted
                                    ' and its temp row flagged. A larger quantity keeps the line
                                    ' and recomputes its Total with the same formula as above.
                                    If Not dvSODCC(0)("Quantity") > 0 Then
                                        Dim dmySaleOrderDetailsTempTable() As DataRow
                                        dmySaleOrderDetailsTempTable = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" + dvSODCC(0)("SaleOrderDetailID").ToString)
                                        If dmySaleOrderDetailsTempTable.Length > 0 Then dmySaleOrderDetailsTempTable(0)("bDeleted") = 1
                                        dvSODCC(0).Delete()
                                    Else
                                        dvSODCC(0)("Total") = dvSODCC(0)("Quantity") * ((dvSODCC(0)("SellingPrice") + dvSODCC(0)("TotalTax")) - dvSODCC(0)("DiscountAmount"))
                                    End If
                                End If


                            End If
                            ' The credit check row itself is removed only if it was created in
                            ' this session (Added).
                            If dv(0).RowState = DataRowState.Added Then
                                dv(0).Delete()
                            End If
                        End If
                        ' updating proof connection table

                        Dim dvProofConnection() As DataRow
                        ' Only the first proof-connection row for the connection is considered,
                        ' and only if it is new (Added).
                        dvProofConnection = dtProofConnection.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                        If Not dvProofConnection Is Nothing AndAlso dvProofConnection.Length > 0 Then
                            If dvProofConnection(0).RowState = DataRowState.Added Then
                                dvProofConnection(0).Delete()
                            End If
                        End If


                    End If

                    ' Totals and gross profit are recalculated after the detail lines change. The
                    ' item-level edit buttons are then disabled.
                    Call CalculateTotal()
                    Call CalculateGP()
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnEditItem.Enabled = False
                    btnEditCashBack.Enabled = False
                    btnEditCost.Enabled = False


                    ' With no detail lines left, all five main buttons are switched off.
                    If dvSOD.Count <= 0 Then ChangeButtonState(False, False, False, False, False)
                    SetStatusCheckBoxes()
                End If
                Call ValidateDuplicate()
            End If
            ' Manual sale is locked while ds still holds connection rows and unlocked when none
            ' remain, as in the add handler.
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables("tblConnection").Rows.Count > 0 Then
                        chkManualSale.Enabled = False
                    Else
                        chkManualSale.Enabled = True

                    End If
                End If
            End If


        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")


        End Try

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Runs in every constructor before Load. It sets the call-centre channel and approval type,
    ''' which Load passes to IsValidUser and GetStockSite. It also relabels lblOrderRef as the
    ''' campaign label while hiding lblCampaign, back order and partial delivery.
    ''' </summary>
    Private Sub IniSettings()
        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale - call centre")
        miSaleOrderChannel = mCommon.SaleOrderChannel.CallCentre
        miApprovalForSaleOrderID = mCommon.ApproveSaleOrder.CallCentre
        lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Customer:")
        lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("Campaign:")
        btnCustomerSearch.Text = Calritro.View.Common.mCommon.TranslateText("Search Customer")

        chkBackOrder.Visible = False
        chkPartialDelivery.Visible = False
        lblCampaign.Visible = False

    End Sub
    ''' <summary>
    ''' Picks the empty-list message from the button's caption: the view wording while it reads View
    ''' Connection, the edit wording otherwise.
    ''' </summary>
    Private Function ShowMassage(ByVal sButtonText As String)

        If sButtonText = "View Connection" Then
            mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "salestar connect")
        Else
            mCommon.MsgBox("There are no connection(s) to edit.", MsgBoxStyle.Information, "salestar connect")
        End If

    End Function
    ''' <summary>
    ''' Returns True without asking when the button already reads View Connection. Otherwise it asks
    ''' whether to view the non-editable connection and returns True only on Yes.
    ''' </summary>
    Private Function ShowMassageForNonEditable(ByVal sButtonText As String) As Boolean

        If sButtonText = "View Connection" Then

            Return True
        Else
            If mCommon.MsgBox("This connection cannot be edit. Do you want to view the connection?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then Return True Else Return False
        End If

    End Function
#End Region
  
End Class
