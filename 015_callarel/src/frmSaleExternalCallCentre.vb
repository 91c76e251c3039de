' Runs the sale order form for the external call-centre channel on top of the shared sale form
' base. Every constructor calls IniSettings to fix the channel and approval type. The constructor
' that takes data tables adopts the caller's order tables and opens in edit, load-only mode. Load
' checks the user, default location and stock site, then starts a new order or opens an existing
' one. The connection buttons run wizard, view or selection dialogs on the same table objects,
' then refresh button state, inventory and status check boxes.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSaleExternalCallCentre

    Inherits frmSaleBase

    ''' <summary>
    ''' IniSettings must follow InitializeComponent because it writes to designer-created labels,
    ''' buttons and check boxes, which are Nothing until then.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Call IniSettings()

    End Sub

    Public Sub New(ByVal ForEdit As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Call IniSettings()

    End Sub

    Public Sub New(ByVal ForEdit As Boolean, ByVal SaleOrderID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Call IniSettings()
        ' Load opens this order through OpenSaleOrder only when the ID is positive and the form is
        ' not in new-sale mode.
        miSaleOrderID = SaleOrderID

    End Sub

    ''' <summary>
    ''' Holds an order already being built elsewhere: the caller's tables become this form's tables,
    ''' and the limits arrive as arguments instead of being left unset.
    ''' </summary>
    Public Sub New(ByVal StcockSiteID As Integer, _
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

        Call IniSettings()

        ' Product lookups come from the session cache, not from the caller.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")

        ' DataTable is a reference type, so these fields point at the caller's own tables. Rows
        ' changed here or in the wizards are the caller's rows too.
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

        ' SaleOrderTable must hold at least one row; Rows(0) throws on an empty table.
        miSaleOrderID = dtSaleOrder.Rows(0)("SaleOrderID")

        dtInventoryAuditDetail = InventoryAuditDetail
        dtInventoryAudit = InventoryAudit

        mdSaleLimit = SaleLimit
        mdMinimumMargin = MinimumMargin

        mbEdit = True

        ' In Load, load-only mode means that, when lines exist, button state, inventory and
        ' unavailable-product checks are refreshed, and status boxes use (False, False) rather
        ' than (True, False).
        mbLoadingOnly = True

    End Sub


    ''' <summary>
    ''' Every failed check closes the form before any order is created or opened. An exception
    ''' anywhere shows its message and also closes the form.
    ''' </summary>
    Private Sub frmExternalSaleCallCentre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            If Not Me.IsValidUser(mCommon.SaleOrderChannel.ExternalCallCentre, cSession.LogedInEmployeeID) Then
                Me.Close()
                Exit Sub
            End If

            If Not IsDefaultLocationExist() Then
                Call mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "salestar connect")
                Me.Close()
                Exit Sub
            End If

            ' A stock site of 0 or less ends the load. The flags read just below are used only
            ' after this call.
            Me.miStcockSiteID = GetStockSite(miSaleOrderChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)

            If Me.miStcockSiteID <= 0 Then
                Me.Close()
                Exit Sub
            End If

            ' Replaces the plain title set in IniSettings with the resource-string title.
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Text_ExternalCallCentre"), "")

            Me.cboCampaignCode.Visible = True

            Me.chkTCRead.Visible = True
            Me.txtOrderRef.Visible = False
            Me.chkPO.Visible = False
            Me.chkQuotation.Visible = False
            ' The CV2/AVS check box is shown only when that check is mandatory for the site.
            Me.chkCv2Avs.Visible = mbIsCv2AvsMandetory

            'If not a local stock site, refresh inventory at the site to get current details
            If cSession.LogedInSiteID <> miStcockSiteID Then
                RefreshInventoryDetails(False, True, "")
            End If

            ' New sale: the order is created first, then a customer is attached when iCustomerID
            ' is positive. An already loaded customer row is used if present; otherwise the row is
            ' fetched from the web service with the session credentials.
            If mbForNewSale Then
                NewSaleOrder()
                If iCustomerID > 0 Then
                    If Not drSaleCustomer Is Nothing Then
                        SaleCustomer(True, True, True) = drSaleCustomer
                    Else
                        Dim oCustomerAuthentication As New ws.cSalestarAuthentication
                        Dim dsCustomer As DataSet
                        oCustomerAuthentication.UserName = cSession.UserName
                        oCustomerAuthentication.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = oCustomerAuthentication
                        dsCustomer = oWS.CustomerList(iCustomerID, cSession.DealerCode)

                        ' The customer is assigned only when the first returned table has a row;
                        ' otherwise the new order stays without a customer.
                        If Not dsCustomer.Tables(0) Is Nothing Then
                            If dsCustomer.Tables(0).Rows.Count > 0 Then
                                SaleCustomer(True, True, True) = dsCustomer.Tables(0).Rows(0)
                            End If
                        End If

                    End If
                End If
            Else
                If miSaleOrderID > 0 Then
                    OpenSaleOrder()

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
                    ' A cancelled order hides the whole toolstrip container, so no action buttons
                    ' are offered.
                    If dtSaleOrder.Rows(0)("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                        Me.ToolStripContainer1.Visible = False
                    Else
                        SetActionButton(-1)
                    End If
                End If
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            Me.Close()
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Adds a connection by running the wizard in create mode with connection ID 0.
    ''' </summary>
    Private Sub btnAddConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConnection.Click
        Try

            ' The wizard receives the same table objects this form holds, so it edits this order's
            ' data directly.
            Dim frmConnectionWizard As New frmCallCentreConnectionWizard(mCommon.ConnectionStatus.CreateConnection, Me.miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerDetail, dtCreditCheck, dtSaleOrderDetailsTemp, 0, 0, False, False, Me.iSalePersonID, 0, False)
            ' The inner Finally disposes the wizard even when the customer lookup or ShowDialog
            ' throws. The outer Catch then reports the error.
            Try
            frmConnectionWizard.SalestarOwner = Me
            frmConnectionWizard.StartPosition = FormStartPosition.CenterScreen

            If iCustomerID > 0 Then
                Dim oCustomerAuthentication As New ws.cSalestarAuthentication
                Dim dsCustomerDetail As DataSet
                oCustomerAuthentication.UserName = cSession.UserName
                oCustomerAuthentication.Password = cSession.Password
                oWS.cSalestarAuthenticationValue = oCustomerAuthentication
                ' This local dsCustomerDetail hides the form's field of the same name, which was
                ' already passed to the wizard. Rows(0) throws if the search returns no rows.
                dsCustomerDetail = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                frmConnectionWizard.SaleCustomer(True) = dsCustomerDetail.Tables(0).Rows(0)
            End If

            frmConnectionWizard.ShowDialog()
            Finally
            frmConnectionWizard.Dispose()
            End Try

            ' Inventory and product checks rerun only when order lines exist, but status check
            ' boxes are reset after every wizard run.
            If dvSOD.Count > 0 Then
                ChangeButtonState(True, True, True, True, False)
                RefreshInventoryDetails(True, False, "")
                ValidateAllUnavailableProducts(False, False)
            End If

            SetStatusCheckBoxes(False, False)
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' When every current connection has a status other than 1 or 2, they are first listed
    ''' read-only, and a non-OK close ends the handler. A connection is then picked, directly when
    ''' it is the only one. Statuses 1 and 2 open the wizard; others open the read-only view.
    ''' </summary>
    Private Sub btnEditConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditConnection.Click
        Try
            Dim iConnectionID As Integer = 0

            If dtConnection.Rows.Count = 0 Then Exit Sub

            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' VB sizes arrays by upper bound, so this has Rows.Count + 1 slots. Unfilled slots
                ' stay 0. Example: two current connections with status 3 give IDs [a, b, 0].
                Dim aIDs(dtConnection.Rows.Count) As Integer
                Dim rDR As DataRow
                Dim drNotCompletedConnections() As DataRow = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                Dim iCount As Integer = 0
                For Each rDR In drNotCompletedConnections
                    aIDs.SetValue(rDR("ConnectionID"), iCount)
                    iCount += 1
                Next

                ' Rows.Count also counts rows marked Deleted, which Select skips, so iCount is
                ' compared with the current rows. The view opens only when every current
                ' connection has a status other than 1 or 2.
                If iCount = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length Then

                    Dim frmSelectConnection As New frmConnectionView

                    frmSelectConnection.SalestarOwner = Me
                    frmSelectConnection.ConnectionIDs = aIDs

                    If frmSelectConnection.ShowDialog() <> DialogResult.OK Then
                        frmSelectConnection.Dispose()
                        Exit Sub
                    End If

                    frmSelectConnection.Dispose()

                End If
            End If

            If dtConnection.Rows.Count = 0 Then Exit Sub

            ' Exactly one current connection is taken without asking. With several, the selection
            ' dialog decides, and a result of 0 stops the handler.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                iConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If

            If iConnectionID = 0 Then
                Dim frmSelectConnection As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, False)
                frmSelectConnection.StartPosition = FormStartPosition.CenterScreen
                frmSelectConnection.ShowDialog()
                iConnectionID = frmSelectConnection.ConnectionID
                frmSelectConnection.Dispose()
            End If

            If iConnectionID <> 0 Then
                ' Example: a chosen connection with status 3 is only shown read-only, while status
                ' 1 or 2 goes to the wizard.
                If dtConnection.Select("ConnectionStatusID not in (1,2) and ConnectionID = " & iConnectionID).Length > 0 Then
                    ' Two slots: the chosen ID, then a 0.
                    Dim aIDs(1) As Integer
                    aIDs.SetValue(iConnectionID, 0)

                    Dim frmSelectConnection As New frmConnectionView

                    frmSelectConnection.SalestarOwner = Me
                    frmSelectConnection.ConnectionIDs = aIDs

                    If frmSelectConnection.ShowDialog() <> DialogResult.OK Then
                        frmSelectConnection.Dispose()
                        Exit Sub
                    End If

                    frmSelectConnection.Dispose()

                Else

                    ' Same as the Add wizard except that iConnectionID replaces the 0, so the
                    ' wizard works on the chosen connection.
                    Dim frmConnectionWizard As New frmCallCentreConnectionWizard(mCommon.ConnectionStatus.CreateConnection, Me.miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerDetail, dtCreditCheck, dtSaleOrderDetailsTemp, 0, iConnectionID, False, False, Me.iSalePersonID, 0, False)
                    Try
                    frmConnectionWizard.SalestarOwner = Me
                    frmConnectionWizard.StartPosition = FormStartPosition.CenterScreen

                    If iCustomerID > 0 Then
                        Dim oCustomerAuthentication As New ws.cSalestarAuthentication
                        Dim dsCustomerDetail As DataSet
                        oCustomerAuthentication.UserName = cSession.UserName
                        oCustomerAuthentication.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = oCustomerAuthentication
                        dsCustomerDetail = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                        frmConnectionWizard.SaleCustomer(True) = dsCustomerDetail.Tables(0).Rows(0)
                    End If

                    frmConnectionWizard.ShowDialog()
                    Finally
                    frmConnectionWizard.Dispose()
                    End Try
                End If

                If dvSOD.Count > 0 Then
                    ChangeButtonState(True, True, True, True, False)
                    RefreshInventoryDetails(True, False, "")
                    ValidateAllUnavailableProducts(False, False)
                End If

                SetStatusCheckBoxes(False, False)
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one connection after confirmation and takes back one unit from each connectable
    ''' order line its components point to.
    ''' </summary>
    Private Sub btnDeleteConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConnection.Click
        Try
            Dim iConnectionID As Integer = 0

            If dtConnection.Rows.Count = 0 Then Exit Sub

            ' Deleted rows are excluded by CurrentRows, so a connection removed earlier is not
            ' offered again.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 1 Then
                iConnectionID = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)(0)("ConnectionID")
            End If

            If iConnectionID = 0 Then
                ' This overload takes different arguments from the one used for editing.
                Dim frmSelectConnection As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, True, False)
                frmSelectConnection.StartPosition = FormStartPosition.CenterScreen
                frmSelectConnection.ShowDialog()
                iConnectionID = frmSelectConnection.ConnectionID
                frmSelectConnection.Dispose()
            End If

            If iConnectionID <> 0 Then
                If mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_ConfirmConnectionDelete"), ""), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = DialogResult.Yes Then
                    Dim drCon() As DataRow
                    Dim drCom() As DataRow
                    Dim rDRC As DataRow
                    Dim drSOD() As DataRow
                    Dim drSODT() As DataRow

                    drCon = dtConnection.Select("ConnectionID =" & iConnectionID)
                    If drCon.Length > 0 Then
                        ' DataRow.Delete removes a newly added row outright and marks any other
                        ' row Deleted, which the CurrentRows filters elsewhere then skip.
                        drCon(0).Delete()

                        drCom = dtConnectionComponent.Select("ConnectionID =" & iConnectionID)
                        For Each rDRC In drCom
                            ' Only lines flagged bIsConnectable are touched; other order lines
                            ' keep their quantities.
                            drSOD = dtSaleOrderDetail.Select("SaleOrderDetailID=" & rDRC("SaleOrderDetailID") & " and bIsConnectable=True")

                            If drSOD.Length > 0 Then

                                ' Example: Quantity 2, SellingPrice 10, TotalTax 2, DiscountAmount
                                ' 1 becomes Quantity 1 and Total 1 * (10 + 2 - 1) = 11. Quantity 1
                                ' drops to 0 and the line is removed.
                                drSOD(0)("Quantity") -= 1

                                If drSOD(0)("Quantity") < 1 Then
                                    ' The temp row is flagged before drSOD(0).Delete because
                                    ' reading fields of a row marked Deleted throws.
                                    drSODT = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drSOD(0)("SaleOrderDetailID"))
                                    If drSODT.Length > 0 Then
                                        drSODT(0)("bDeleted") = 1
                                    End If
                                    drSOD(0).Delete()
                                Else
                                    drSOD(0)("Total") = drSOD(0)("Quantity") * (drSOD(0)("SellingPrice") + drSOD(0)("TotalTax") - drSOD(0)("DiscountAmount"))
                                End If
                            End If
                        Next

                    End If

                    ' Totals and gross profit are recomputed once, after all lines for the
                    ' connection have changed.
                    Call CalculateTotal()
                    Call CalculateGP(False)

                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnEditItem.Enabled = False
                    btnEditCashBack.Enabled = False

                    ' With no lines left, all action buttons are disabled.
                    If dvSOD.Count <= 0 Then
                        ChangeButtonState(False, False, False, False, False)
                    End If

                    SetStatusCheckBoxes(False, False)
                End If
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The CV2/AVS check needs a customer and a positive invoice address; either one missing gives
    ''' a message and no check.
    ''' </summary>
    Private Sub btnCv2AvsCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCv2AvsCheck.Click
        Dim iInvoiceAddress As Integer = 0
        Try
            If iCustomerID <= 0 Then
                Call mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Customer_Msg"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If


            If cmbInvoiceAddress.Items.Count > 0 Then
                ' SelectedValue converts implicitly to Integer. Nothing becomes 0 and is rejected
                ' below.
                iInvoiceAddress = cmbInvoiceAddress.SelectedValue
            End If

            If iInvoiceAddress <= 0 Then
                Call mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Invoice_Address"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If


            Dim frmCv2AvsCheck As New frmCv2AvsCheck(dtSaleOrder, dtCv2AvsCheckResult, drSaleCustomer, iInvoiceAddress, miSaleOrderChannel)
            ' The check hands its result back to this order (RefreshAfterCv2AvsCheck).
            frmCv2AvsCheck.SalestarOwner = Me
            frmCv2AvsCheck.ShowDialog()
            frmCv2AvsCheck.Dispose()
            ' Status boxes are refreshed with (True, False) here, unlike the (False, False) used
            ' after connection changes.
            SetStatusCheckBoxes(True, False)

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the channel and approval type that Load's checks and GetStockSite use. Its title is
    ''' replaced in Load.
    ''' </summary>
    Private Sub IniSettings()

        Me.Text = Calritro.View.Common.mCommon.TranslateText("External sale - call centre", "")
        Me.miSaleOrderChannel = mCommon.SaleOrderChannel.ExternalCallCentre
        Me.miApprovalForSaleOrderID = mCommon.ApproveSaleOrder.ExternalCallCentre

        lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Customer:", "")
        ' The label beside the order reference slot reads Campaign, matching Load, which shows
        ' cboCampaignCode and hides txtOrderRef.
        lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("Campaign:", "")
        Me.btnCustomerSearch.Text = Calritro.View.Common.mCommon.TranslateText("Search Customer", "")

        'This frmCallCentre sales non back order and partial delivery handling 
        Me.chkBackOrder.Visible = False
        Me.chkPartialDelivery.Visible = False

    End Sub

End Class
