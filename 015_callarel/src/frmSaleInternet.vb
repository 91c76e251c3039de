' A sale-order form for the internet channel, built on frmSaleBase, that sets its channel, labels
' and hidden options in IniSettings and either starts a new order or opens an existing one. One
' constructor receives sale order tables the caller already holds and opens the form in edit,
' loading-only mode. On load it checks the user, the default location and the stock site in turn,
' and closes the form at the first failure. The add, edit and delete connection buttons pass the
' shared sale order tables to wizard, view and selection dialogs, then refresh button states,
' inventory and the status check boxes. Deleting a connection backs its components out of the
' detail, commission, credit check deposit and proof rows, then recalculates the totals and gross
' profit.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSaleInternet
    Inherits frmSaleBase

    ''' <summary>
    ''' Index into ConnectionIDs used by Load when more than one id is present; nothing in this file
    ''' changes it, so it stays 0 and picks the first element.
    ''' </summary>
    Private miCurrentElement As Integer = 0

    ''' <summary>
    ''' Runs only the designer setup and IniSettings, so miSaleOrderID and mbLoadingOnly keep
    ''' whatever values the base form gives them.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
    End Sub


    ''' <summary>
    ''' Does the same setup as the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal ForEdit As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
    End Sub
    ''' <summary>
    ''' Opens an existing order by id; with mbLoadingOnly False, Load takes the
    ''' SetStatusCheckBoxes(True, False) branch and skips the inventory refresh and product
    ''' validation.
    ''' </summary>
    Public Sub New(ByVal ForEdit As Boolean, ByVal SaleOrderID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IniSettings()
        miSaleOrderID = SaleOrderID
        mbLoadingOnly = False

    End Sub
    ''' <summary>
    ''' Stores references to tables the caller has already filled, so the form and its dialogs work
    ''' on those same objects rather than fetching the order again.
    ''' </summary>
    Public Sub New(ByVal StcockSiteID As Integer, ByVal SaleOrderTable As DataTable, ByVal SaleOrderDetailTable As DataTable, _
                    ByVal SaleOrderItemTable As DataTable, ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, _
                    ByVal ConnectionComponentCommission As DataTable, ByVal ConnectionComponentCashBack As DataTable, ByVal InsuranceTable As DataTable, _
                    ByVal ProofTable As DataTable, ByVal ProofConnectionTable As DataTable, ByVal ProofCustomerTable As DataTable, _
                    ByVal CustomerDetail As DataSet, ByVal CreditCheckTable As DataTable, _
                    ByVal SaleOrderDetailsTempTable As DataTable, ByVal InventoryAudit As DataTable, ByVal InventoryAuditDetail As DataTable, _
                    ByVal SaleLimit As Decimal, ByVal MinimumMargin As Decimal)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        IniSettings()

        ' The product lookup tables come from the session cache, not from the caller.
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
        ' SaleOrderTable must hold at least one row, otherwise Rows(0) throws inside the
        ' constructor.
        miSaleOrderID = CInt(dtSaleOrder.Rows(0).Item("SaleOrderID"))

        dtInventoryAuditDetail = InventoryAuditDetail
        dtInventoryAudit = InventoryAudit

        mdSaleLimit = SaleLimit
        mdMinimumMargin = MinimumMargin
        ' mbLoadingOnly True makes Load refresh inventory, validate unavailable products and call
        ' SetStatusCheckBoxes(False, False) for orders that have detail lines.
        mbEdit = True
        mbLoadingOnly = True
    End Sub

    ''' <summary>
    ''' Each gate below closes the form and returns at its first failure, and the Finally block
    ''' still restores the cursor on those early exits.
    ''' </summary>
    Private Sub frmSaleInternet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not IsValidUser(mCommon.SaleOrderChannel.Internet, cSession.LogedInEmployeeID) Then
                Me.Close()
                Exit Sub
            End If

            If Not IsDefaultLocationExist() Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                Me.Close()
                Exit Sub
            End If


            ' A result of zero or less means no stock site is available, and the form closes
            ' without a message of its own.
            miStcockSiteID = GetStockSite(miSaleOrderChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
            If miStcockSiteID <= 0 Then
                Me.Close()
                Exit Sub
            End If

            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Text_Internet"), "")

            cboCampaignCode.Visible = True
            chkTCRead.Visible = False
            txtOrderRef.Visible = True
            ' The edit button is moved to fixed coordinates only when it is visible, presumably to
            ' sit beside the order reference box shown above.
            If btnEditPORef.Visible Then btnEditPORef.Location = New Drawing.Point(504, 67)

            chkPO.Visible = False
            chkQuotation.Visible = False
            ' Follows mbIsCv2AvsMandetory as it stands once GetStockSite has returned.
            chkCv2Avs.Visible = mbIsCv2AvsMandetory

            ' Inventory is refreshed here only when the stock site differs from the logged-in
            ' site; the existing-order path below refreshes it again when loading-only.
            If Not cSession.LogedInSiteID = miStcockSiteID Then

                RefreshInventoryDetails(False, True, "")

            End If

            ' For a new order, the customer comes from drSaleCustomer if one is already held;
            ' otherwise it is fetched by id through the web service using the session credentials,
            ' and nothing is set when the first table has no rows.
            If mbForNewSale Then
                NewSaleOrder()
                If Me.iCustomerID > 0 Then
                    If Me.drSaleCustomer IsNot Nothing Then
                        SaleCustomer(True, True, True) = Me.drSaleCustomer
                    Else
                        Dim oCust As New ws.cCalritroAuthentication
                        oCust.UserName = cSession.UserName
                        oCust.Password = cSession.Password
                        oWS.cCalritroAuthenticationValue = oCust
                        Dim ds As DataSet = oWS.CustomerList(Me.iCustomerID, cSession.DealerCode)
                        If ds.Tables(0) IsNot Nothing Then
                            If ds.Tables(0).Rows.Count > 0 Then SaleCustomer(True, True, True) = ds.Tables(0).Rows(0)

                        End If
                    End If
                End If
            ElseIf miSaleOrderID > 0 Then

                ' With two or more connection ids, the order id is replaced by the id at
                ' miCurrentElement; with one or none, the existing miSaleOrderID is kept.
                If Not ConnectionIDs Is Nothing Then
                    If ConnectionIDs.Length > 1 Then
                        miSaleOrderID = ConnectionIDs(miCurrentElement)
                    End If
                End If
                OpenSaleOrder()

                SetControlsForReturnRejectionSaleorders(False)

                If mbLoadingOnly Then
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True, False)

                        RefreshInventoryDetails(True, False, "")
                        ValidateAllUnavailableProducts(False, False)
                    End If

                    SetStatusCheckBoxes(False, False)
                Else
                    SetStatusCheckBoxes(True, False)
                End If

                ' A cancelled order hides the whole toolstrip, so no action buttons can be used;
                ' any other status sets the action buttons with -1.
                If dtSaleOrder.Rows(0).Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                    ToolStripContainer1.Visible = False
                Else
                    Me.SetActionButton(-1)
                End If
            End If

        Catch oEx As Exception
            ' Any exception during load is shown and the form is closed, so a half-loaded order is
            ' never left open.
            mCommon.MsgBox(oEx.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Me.Close()
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Opens the connection wizard in create mode over the same sale order tables, then refreshes
    ''' the sale screen only when the wizard returns OK.
    ''' </summary>
    Private Sub btnAddConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConnection.Click
        Try

            ' CInt(True) is -1 and CInt(False) is 0 in Visual Basic, so the proof flag reaches the
            ' wizard as -1 or 0.
            Dim ofrmSaleInternetWizard As New frmCallCentreConnectionWizard(mCommon.ConnectionStatus.CreateConnection, _
                                                            Me.miStcockSiteID, CInt(Me.mbConnectionProofMandatory), dtSaleOrder, _
                                                            dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, _
                                                            dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerDetail, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, False, False, Me.iSalePersonID, 0, True)

            ofrmSaleInternetWizard.CalritroOwner = Me
            ofrmSaleInternetWizard.IsManualSale = Me.chkManualSale.Checked
            ofrmSaleInternetWizard.StartPosition = FormStartPosition.CenterScreen

            If Me.iCustomerID > 0 Then
                Dim oCust As New ws.cCalritroAuthentication
                oCust.UserName = cSession.UserName
                oCust.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oCust
                ' The customer is looked up again by id; if the result has no rows, Rows(0) throws
                ' and the catch below shows the message.
                Dim Ds As DataSet = oWS.CustomerSearchSaleForID(Me.iCustomerID, cSession.DealerCode)
                ofrmSaleInternetWizard.SaleCustomer(True) = Ds.Tables(0).Rows(0)
            End If

            ' Cancelling returns before any refresh; both branches dispose the wizard.
            If ofrmSaleInternetWizard.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                ofrmSaleInternetWizard.Dispose()
                Exit Sub
            Else
                ofrmSaleInternetWizard.Dispose()
            End If

            ' The Ds declared inside the If block is out of scope here, so ds names a member
            ' visible to this form; the manual sale toggle is locked when its tblConnection has
            ' rows, unlocked when that table is empty, and left as it is when ds or the table is
            ' absent.
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables("tblConnection").Rows.Count > 0 Then
                        chkManualSale.Enabled = False
                    Else
                        chkManualSale.Enabled = True
                    End If
                End If

            End If

            ' The refresh runs whenever detail lines exist, without the mbEdit check used by the
            ' edit handler.
            If dvSOD.Count > 0 Then
                ChangeButtonState(True, True, True, True, False)

                RefreshInventoryDetails(True, False, "")
                ValidateAllUnavailableProducts(False, False)
            End If

            SetStatusCheckBoxes(False, False)

        Catch oEx As Exception
            mCommon.MsgBox(oEx.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows a read-only view when every current connection has a status other than 1 or 2;
    ''' otherwise it lets the user pick one connection and either views it or edits it in the
    ''' wizard.
    ''' </summary>
    Private Sub btnEditConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditConnection.Click
        Try

            Dim iConnectionID As Integer = 0
            Dim iCounter As Integer = 0
            ' This local array hides the ConnectionIDs member that Load reads.
            Dim ConnectionIDs() As Integer


            If dtConnection.Rows.Count = 0 Then
                Exit Sub
            End If

            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' Visual Basic sizes arrays by upper bound and Rows.Count also counts deleted
                ' rows, so the array has spare slots left at 0; for example, 3 rows with one
                ' deleted give a length of 4 but hold at most 2 ids.
                ConnectionIDs = New Integer(dtConnection.Rows.Count) {}
                ' Select with a filter only returns current rows, so deleted connections are not
                ' collected.
                Dim dr() As DataRow = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                For Each dr_a As DataRow In dr
                    ConnectionIDs.SetValue(dr_a("ConnectionID"), iCounter)
                    iCounter += 1
                Next
                ' The counter equals the current row count only when every current connection has
                ' a status other than 1 or 2; after OK the handler goes on to select a single
                ' connection below.
                If iCounter = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length Then
                    Dim otmp As New frmConnectionView
                    otmp.CalritroOwner = Me
                    otmp.ConnectionIDs = ConnectionIDs
                    If otmp.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        otmp.Dispose()
                        Exit Sub
                    Else
                        otmp.Dispose()
                    End If
                End If
            End If

            If dtConnection.Rows.Count = 0 Then
                Exit Sub
            End If
            ' A single current connection is chosen automatically; otherwise the selection dialog
            ' decides, and a returned 0 means nothing was chosen and the handler does nothing
            ' more.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                iConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If
            If iConnectionID = 0 Then
                Dim ofrmSelectConnection As New frmSelectConnection(Me.dtConnection, Me.dtConnectionComponent, Me.dtProduct, False)
                ofrmSelectConnection.StartPosition = FormStartPosition.CenterScreen
                ofrmSelectConnection.ShowDialog()
                iConnectionID = ofrmSelectConnection.ConnectionID
                ofrmSelectConnection.Dispose()
            End If
            If iConnectionID <> 0 Then
                ' A connection whose status is not 1 or 2 opens in the view form as a one-id
                ' array, New Integer(1) having two slots with the second left at 0; any other
                ' connection opens in the wizard.
                If dtConnection.Select("ConnectionStatusID not in (1,2) and ConnectionID = " & iConnectionID).Length > 0 Then

                    ConnectionIDs = New Integer(1) {}
                    ConnectionIDs.SetValue(iConnectionID, 0)
                    Dim odfrmConnectionView As New frmConnectionView
                    odfrmConnectionView.CalritroOwner = Me
                    odfrmConnectionView.ConnectionIDs = ConnectionIDs
                    If odfrmConnectionView.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        odfrmConnectionView.Dispose()
                        Exit Sub
                    Else
                        odfrmConnectionView.Dispose()
                    End If
                Else

                    ' IIf(mbEdit, False, True) passes Not mbEdit, and the chosen iConnectionID is
                    ' passed in place of the 0 used when adding.
                    Dim ofrmSaleInternetWizard As New frmCallCentreConnectionWizard(mCommon.ConnectionStatus.CreateConnection, _
                                  Me.miStcockSiteID, CInt(Me.mbConnectionProofMandatory), dtSaleOrder, _
                                  dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, _
                                  dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerDetail, dtCreditCheck, dtSaleOrderDetailsTemp, 0, iConnectionID _
                                  , False, IIf(mbEdit, False, True), Me.iSalePersonID, 0, False)

                    ofrmSaleInternetWizard.IsManualSale = Me.chkManualSale.Checked
                    ofrmSaleInternetWizard.CalritroOwner = Me
                    ofrmSaleInternetWizard.StartPosition = FormStartPosition.CenterScreen
                    If Me.iCustomerID > 0 Then
                        Dim oCust As New ws.cCalritroAuthentication
                        oCust.UserName = cSession.UserName
                        oCust.Password = cSession.Password
                        oWS.cCalritroAuthenticationValue = oCust
                        Dim Ds As DataSet = oWS.CustomerSearchSaleForID(Me.iCustomerID, cSession.DealerCode)
                        ofrmSaleInternetWizard.SaleCustomer(True) = Ds.Tables(0).Rows(0)
                    End If
                    If ofrmSaleInternetWizard.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        ofrmSaleInternetWizard.Dispose()
                        Exit Sub
                    Else
                        ofrmSaleInternetWizard.Dispose()
                    End If

                End If
                ' Inventory and product checks are refreshed only for edited orders that have
                ' detail lines.
                If mbEdit And dvSOD.Count > 0 Then
                    ChangeButtonState(True, True, True, True, False)

                    RefreshInventoryDetails(True, False, "")
                    ValidateAllUnavailableProducts(False, False)
                End If
                SetStatusCheckBoxes(False, False)
                ' The button text becomes View Connection when every current connection has a
                ' status other than 1 or 2, the same test used at the start of this handler.
                If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    ConnectionIDs = New Integer(dtConnection.Rows.Count) {}
                    iCounter = 0
                    Dim dr() As DataRow = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                    For Each dr_a As DataRow In dr
                        ConnectionIDs.SetValue(dr_a("ConnectionID"), iCounter)
                        iCounter += 1
                    Next
                    If iCounter = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length Then
                        Me.btnEditConnection.Text = "View Connection"
                    End If
                End If

            End If
        Catch oEx As Exception
            mCommon.MsgBox(oEx.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Removes one connection after confirmation and reverses what it added: one unit per component
    ''' on the detail lines, new commission rows, the credit check deposit line, and new credit
    ''' check and proof rows.
    ''' </summary>
    Private Sub btnDeleteConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConnection.Click
        Try
            Dim iConnectionID As Integer = 0
            Dim iCreditCheckID As Integer = 0

            If dtConnection.Rows.Count = 0 Then
                Exit Sub
            End If
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                iConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If
            If iConnectionID = 0 Then
                ' This overload of frmSelectConnection takes different flags from the one used by
                ' the edit handler.
                Dim ofrmSelectConnection As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, True, False)
                ofrmSelectConnection.StartPosition = FormStartPosition.CenterScreen
                ofrmSelectConnection.ShowDialog()
                iConnectionID = ofrmSelectConnection.ConnectionID
                ofrmSelectConnection.Dispose()
            End If
            If iConnectionID <> 0 Then
                If mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_ConfirmConnectionDelete"), ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.Yes Then

                    ' When bEditSaleOrderRegardless is set, a connection with any component that
                    ' has a DespatchdetailID above 0 cannot be removed.
                    If Me.bEditSaleOrderRegardless Then
                        Dim drConnectionComponents As DataRow() = dtConnectionComponent.Select("isnull(DespatchdetailID,0) > 0 and ConnectionID =" & iConnectionID)
                        If drConnectionComponents.Length > 0 Then
                            mCommon.MsgBox("Unable to remove despatched connections.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    End If

                    ' Select finds only current rows, and CreditCheckID is read before Delete
                    ' because the current values of a deleted row can no longer be read.
                    Dim drConnection As DataRow() = dtConnection.Select("ConnectionID =" & iConnectionID)
                    If drConnection.Length > 0 Then
                        If Not IsDBNull(drConnection(0)("CreditCheckID")) Then
                            iCreditCheckID = drConnection(0)("CreditCheckID")
                        End If
                        drConnection(0).Delete()
                        For Each drConnectionComponent As DataRow In dtConnectionComponent.Select("ConnectionID =" & iConnectionID)

                            If drConnectionComponent.RowState = DataRowState.Added Or drConnectionComponent.RowState = DataRowState.Modified Or drConnectionComponent.RowState = DataRowState.Unchanged Then
                                ' Each component takes one unit off its connectable detail line;
                                ' for example, Quantity 2, SellingPrice 10, TotalTax 2 and
                                ' DiscountAmount 1 become Quantity 1 and Total 1*((10+2)-1) = 11.
                                Dim drSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drConnectionComponent("SaleOrderDetailID").ToString & " and bIsConnectable=True")
                                If drSaleOrderDetail.Length > 0 Then
                                    drSaleOrderDetail(0)("Quantity") -= 1
                                    ' When the quantity falls below 1, the matching temp row is
                                    ' flagged bDeleted = 1 before the detail row itself is
                                    ' deleted.
                                    If drSaleOrderDetail(0)("Quantity") < 1 Then
                                        Dim drSOdT As DataRow() = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drSaleOrderDetail(0)("SaleOrderDetailID").ToString)
                                        If drSOdT.Length > 0 Then drSOdT(0)("bDeleted") = 1
                                        drSaleOrderDetail(0).Delete()
                                    Else
                                        drSaleOrderDetail(0)("Total") = drSaleOrderDetail(0)("Quantity") * ((drSaleOrderDetail(0)("SellingPrice") + drSaleOrderDetail(0)("TotalTax")) - drSaleOrderDetail(0)("DiscountAmount"))
                                    End If
                                End If
                                If Not dtConnectionComponentCommission Is Nothing Then
                                    If dtConnectionComponentCommission.Rows.Count > 0 Then
                                        For Each drConnectionComponentCommission As DataRow In dtConnectionComponentCommission.Select(" ConnectionComponentID =" & drConnectionComponent("ConnectionComponentID"))
                                            ' Only commission rows added in this session are
                                            ' deleted; rows that came from the stored order are
                                            ' left in place.
                                            If drConnectionComponentCommission.RowState = DataRowState.Added Then drConnectionComponentCommission.Delete()
                                        Next
                                    End If
                                End If

                                drConnectionComponent.Delete()
                            End If

                        Next

                        ' The deposit line is found by the deposit product and a selling price
                        ' equal to DepositAmt, then reduced by one unit in the same way as a
                        ' component line; a null DepItem becomes 0 and skips this step.
                        Dim drCreditCheck As DataRow() = dtCreditCheck.Select(" CreditCheckID =" & iCreditCheckID, Nothing, DataViewRowState.CurrentRows)
                        If Not drCreditCheck Is Nothing AndAlso drCreditCheck.Length > 0 Then

                            Dim DepItem As Integer = CInt(IIf(IsDBNull(drCreditCheck(0).Item("DepItem")), 0, drCreditCheck(0).Item("DepItem")))
                            Dim DepositAmt As Decimal = CDec(IIf(IsDBNull(drCreditCheck(0).Item("DepositAmt")), 0, drCreditCheck(0).Item("DepositAmt")))
                            If DepItem > 0 Then
                                Dim drDepSORderDetail As DataRow() = dtSaleOrderDetail.Select(" ProductID =" & DepItem & " and isnull(SellingPrice,0)=" & DepositAmt, Nothing, DataViewRowState.CurrentRows)
                                If drDepSORderDetail.Length > 0 Then
                                    drDepSORderDetail(0)("Quantity") -= 1
                                    If Not drDepSORderDetail(0)("Quantity") > 0 Then
                                        Dim drSOdT As DataRow() = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drDepSORderDetail(0)("SaleOrderDetailID").ToString)
                                        If drSOdT.Length > 0 Then drSOdT(0)("bDeleted") = 1
                                        drDepSORderDetail(0).Delete()
                                    Else
                                        drDepSORderDetail(0)("Total") = drDepSORderDetail(0)("Quantity") * ((drDepSORderDetail(0)("SellingPrice") + drDepSORderDetail(0)("TotalTax")) - drDepSORderDetail(0)("DiscountAmount"))
                                    End If
                                End If

                            End If

                            ' The credit check row is removed only if it was added in this
                            ' session, and the proof connection below follows the same rule for
                            ' its first match only.
                            If drCreditCheck(0).RowState = DataRowState.Added Then
                                drCreditCheck(0).Delete()
                            End If

                        End If

                        Dim drProofConnection As DataRow() = dtProofConnection.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                        If Not drProofConnection Is Nothing AndAlso drProofConnection.Length > 0 Then
                            If drProofConnection(0).RowState = DataRowState.Added Then
                                drProofConnection(0).Delete()
                            End If
                        End If
                    End If

                    ' Totals and gross profit are recalculated and the item-level buttons disabled
                    ' after any confirmed delete, whether or not the connection row was found.
                    CalculateTotal()
                    CalculateGP(False)
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnEditItem.Enabled = False
                    btnEditCashBack.Enabled = False
                    btnEditCost.Enabled = False

                    ' When dvSOD has no rows left, all five button states are turned off.
                    If dvSOD.Count <= 0 Then
                        ChangeButtonState(False, False, False, False, False)
                    End If

                    SetStatusCheckBoxes(False, False)

                End If

            End If
            ' This manual sale toggle update runs even when the user declined the delete or chose
            ' no connection.
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables("tblConnection").Rows.Count > 0 Then
                        chkManualSale.Enabled = False
                    Else
                        chkManualSale.Enabled = True
                    End If
                End If

            End If
        Catch oEx As Exception
            mCommon.MsgBox(oEx.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Every constructor calls this after InitializeComponent, so the controls exist; Load later
    ''' replaces this window title with a resource string.
    ''' </summary>
    Private Sub IniSettings()
        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale order - internet", "")
        ' The channel and approval type set here are what Load passes to IsValidUser and
        ' GetStockSite.
        miSaleOrderChannel = mCommon.SaleOrderChannel.Internet
        miApprovalForSaleOrderID = mCommon.ApproveSaleOrder.Internet

        lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Customer:", "")
        lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("External Order :", "")
        btnCustomerSearch.Text = Calritro.View.Common.mCommon.TranslateText("Search Customer", "")

        ' Back order and partial delivery options are hidden for this channel.
        chkBackOrder.Visible = False
        chkPartialDelivery.Visible = False


    End Sub

End Class
