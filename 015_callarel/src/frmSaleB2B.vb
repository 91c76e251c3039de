' Runs the B2B sale-order screen: it opens a new or existing order, and lets the user add, edit,
' remove and view connection sets. A connection set is the group of dtConnection rows that share
' one MainConnectionID (null counted as 0) and one ConnectionDefinitionID. The form's DataTables
' are object references handed straight to the wizard and dialog forms, so whatever those dialogs
' change is already in place when they return. After an OK result the handlers recompute totals,
' order GP, per-line GP, monthly charges and grid colouring, in that order, so the colours read
' fresh AchievedGP and MinimumGP values. Option Compare Text makes the string comparisons here
' case-insensitive, including the "View Connections" caption checks.
Option Compare Text

Public Class frmSaleB2B

    ''' <summary>
    ''' Set in Load from the AllowQuickModeSales flag of channel 3. It controls whether the Add
    ''' Trackable button shows, whether removing a set also deletes matching sale order items, and
    ''' whether the actual-cost branches of the per-line GP can apply.
    ''' </summary>
    Private bQuickMode As Boolean = False
    ''' <summary>
    ''' Index into ConnectionIDs that Load uses when more than one ID is present. Nothing in this
    ''' file changes it, so the element at index 0 is the one opened.
    ''' </summary>
    Private miCurrentElement As Integer = 0
    ''' <summary>
    ''' Kit fund amount of the component being summed in CalculateGPIndividualItem. It is reset on
    ''' every call and subtracted inside each component's GP term.
    ''' </summary>
    Private dTotalKitFund As Decimal
    ''' <summary>
    ''' Taken from system setting 127 during Load and passed unchanged to the financial edit dialog.
    ''' </summary>
    Private bAllowUtilizeKitFundFromSameSaleOrder As Boolean = False
    ''' <summary>
    ''' Set by CheckKitFundProductVat just before the financial edit dialog opens. It keeps its
    ''' previous value when no matching product class or product is found.
    ''' </summary>
    Private bKitFundProductwithVat As Boolean = False
    ''' <summary>
    ''' True only when system setting 124 holds "2". Only then can the ActualCost branches of
    ''' CalculateGPIndividualItem be chosen.
    ''' </summary>
    Private mbUseActualCost As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' IniSettings writes captions onto designer-created labels and buttons, so it has to run
        ' after InitializeComponent has built them.
        IniSettings()

    End Sub

    Sub New(ByVal ForEdit As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        IniSettings()

    End Sub

    Sub New(ByVal ForEdit As Boolean, ByVal SaleOrderID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' IniSettings also fixes miSaleOrderChannel to B2B, which the guard in Load requires
        ' before the form will stay open.
        IniSettings()
        ' Load opens this order when mbForNewSale is not set and the ID is positive; an ID of 0
        ' leaves the GP button disabled instead.
        miSaleOrderID = SaleOrderID

    End Sub

    ''' <summary>
    ''' Builds the form over tables that are already populated, then flags the form as editing and
    ''' loading-only. Every table argument is stored by reference, so edits made on this form show
    ''' up in the caller's tables.
    ''' </summary>
    Public Sub New(ByVal StcockSiteID As Integer, ByVal SaleOrderTable As DataTable, ByVal SaleOrderDetailTable As DataTable, ByVal SaleOrderItemTable As DataTable, ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, ByVal ConnectionComponentCommission As DataTable _
                                                  , ByVal ConnectionComponentCashBack As DataTable, ByVal InsuranceTable As DataTable, ByVal ProofTable As DataTable, ByVal ProofConnectionTable As DataTable, ByVal ProofCustomerTable As DataTable, ByVal CustomerDetail As DataSet, ByVal CreditCheckTable As DataTable, ByVal SaleOrderDetailsTempTable As DataTable _
                                                  , ByVal InventoryAudit As DataTable, ByVal InventoryAuditDetail As DataTable, ByVal SaleLimit As Decimal, ByVal MinimumMargin As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        IniSettings()

        ' Product, barcode, trackable item and class lookups come from the session cache shared
        ' across forms, not from the caller's arguments.
        dtProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")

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

        ' SaleOrderTable must hold at least one row. An empty table makes Rows(0) throw
        ' IndexOutOfRangeException inside this constructor.
        miSaleOrderID = CInt(dtSaleOrder.Rows(0).Item("SaleOrderID"))

        dtInventoryAuditDetail = InventoryAuditDetail
        dtInventoryAudit = InventoryAudit

        mdSaleLimit = SaleLimit
        mdMinimumMargin = MinimumMargin

        mbEdit = True
        mbLoadingOnly = True

    End Sub

    ''' <summary>
    ''' Guards run in a fixed order: channel and return flag, then user rights, then default
    ''' location, then stock site. Each failed guard closes the form before any controls are
    ''' configured.
    ''' </summary>
    Private Sub frmSaleB2B_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The form serves only non-return B2B orders. Any other channel, or the return flag,
            ' closes it straight away.
            If miSaleOrderChannel <> mCommon.SaleOrderChannel.B2B OrElse bSaleReturn Then
                Me.Close()
                Exit Sub
            End If

            If Not IsValidUser(mCommon.SaleOrderChannel.B2B, Calritro.View.Common.cSession.LogedInEmployeeID) Then
                Me.Close()
                Exit Sub
            End If

            If Not IsDefaultLocationExist() Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), vbExclamation, "calritro connect")
                Me.Close()
                Exit Sub
            End If

            ' The stock site comes back as the result. mdSaleLimit, mdMinimumMargin and the CV2
            ' and proof flags are passed in, and the CV2 flag is read just below to show or hide
            ' its checkbox.
            miStcockSiteID = GetStockSite(miSaleOrderChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)

            ' A site ID of zero or less ends loading here, before the caption and buttons are set.
            If miStcockSiteID <= 0 Then Me.Close() : Exit Sub


            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Text_B2B"), "")

            Me.cboCampaignCode.Visible = True
            Me.chkTCRead.Visible = True
            Me.chkCv2Avs.Visible = mbIsCv2AvsMandetory
            Me.chkQuotation.Visible = False
            Me.btnEditCashBack.Visible = False
            Me.btnEditItem.Visible = False
            Me.btnEditCost.Visible = False
            Me.btnEditAll.Visible = True
            Me.btnBrowsPO.Visible = True
            Me.btnClearPO.Visible = True
            Me.lnkPO.Visible = True

            ' Inventory is refreshed at load only when the order's stock site differs from the
            ' logged-in site.
            If Not Calritro.View.Common.cSession.LogedInSiteID = miStcockSiteID Then
                RefreshInventoryDetails(False, True, "")
            End If

            If mbForNewSale Then

                NewSaleOrder()


                ' The customer row is taken from drSaleCustomer when present. Otherwise the web
                ' service is called with the session credentials set on it first. If the service
                ' returns no rows, SaleCustomer stays unset.
                If iCustomerID > 0 Then
                    If Not drSaleCustomer Is Nothing Then
                        SaleCustomer = drSaleCustomer
                    Else
                        Dim oSession As New Calritro.View.Common.ws.cCalritroAuthentication
                        oSession.UserName = Calritro.View.Common.cSession.UserName
                        oSession.Password = Calritro.View.Common.cSession.Password
                        Calritro.View.Common.oWS.cCalritroAuthenticationValue = oSession
                        Dim dsCustomer As DataSet = Calritro.View.Common.oWS.CustomerList(iCustomerID, Calritro.View.Common.cSession.DealerCode)
                        If Not dsCustomer.Tables(0) Is Nothing Then
                            If dsCustomer.Tables(0).Rows.Count > 0 Then

                                SaleCustomer = dsCustomer.Tables(0).Rows(0)

                            End If
                        End If
                    End If
                End If

                ' The campaign combo is preselected only when a positive CampaignID is present.
                If CampaignID > 0 Then cboCampaignCode.SelectedValue = CampaignID
            Else

                If miSaleOrderID > 0 Then

                    ' With two or more connection IDs, the order to open is replaced by
                    ' ConnectionIDs(miCurrentElement). For example, IDs {41, 42} with the index at
                    ' 0 open order 41; a single ID leaves miSaleOrderID as passed.
                    If Not ConnectionIDs Is Nothing AndAlso ConnectionIDs.Length > 1 Then
                        miSaleOrderID = ConnectionIDs(miCurrentElement)

                    End If

                    OpenSaleOrder()

                    SetStatusCheckBoxes(True, False)

                    ' A cancelled order hides the whole toolstrip, so no action buttons are
                    ' offered. Any other status sets the action buttons with -1.
                    If dtSaleOrder.Rows(0).Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                        Me.ToolStripContainer1.Visible = False


                    Else
                        SetActionButton(-1)
                    End If


                Else

                    ' With no order ID there is nothing to rate, so the GP button stays disabled.
                    btnGP.Enabled = False

                End If

            End If

            lblGP.Visible = False
            lblMargin.Visible = False

            ' If ChannelList is Nothing or its table is empty, this block is skipped and
            ' bQuickMode keeps its default of False.
            Dim dtChannel As DataSet = Calritro.View.Common.cSession.ChannelList
            If Not dtChannel Is Nothing AndAlso dtChannel.Tables("tblChannel").Rows.Count > 0 Then
                ' Quick mode is read from the channel row with ID 3. A missing row also leaves
                ' quick mode off.
                Dim drs() As DataRow = dtChannel.Tables("tblChannel").Select("ChannelID = " & 3)
                If drs.Length > 0 Then
                    If drs(0).Item("AllowQuickModeSales") = True Then
                        bQuickMode = True
                    Else
                        bQuickMode = False
                    End If
                Else
                    bQuickMode = False
                End If
            End If

            btnAddTrackable.Visible = bQuickMode
            ' The Add Trackable button is shown in quick mode but starts disabled.
            btnAddTrackable.Enabled = False

            ' System setting 56 must exist. If it does not, indexing (0) throws, and the Catch
            ' below shows the message and closes the form.
            Dim bValue As Boolean = CBool(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=56")(0).Item("Value"))
            If bValue Then
                tsbChangeSaleAdmin.Visible = True
                tstSaleAdmin.Visible = True
                tslSaleAdmin.Visible = True
            End If

            ' Unlike setting 56, setting 127 is checked for existence first, and its Value is used
            ' directly as a Boolean.
            If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=127").Length > 0 AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=127")(0).Item("value") Then
                bAllowUtilizeKitFundFromSameSaleOrder = True
            Else
                bAllowUtilizeKitFundFromSameSaleOrder = False
            End If
            If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then

                ' The Value is compared with "2" as text, so any other value, or a missing row,
                ' turns actual-cost GP off.
                If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                    mbUseActualCost = True
                Else
                    mbUseActualCost = False
                End If
            Else
                mbUseActualCost = False
            End If

        Catch ex As Exception
            ' Any exception during loading shows its message and closes the form. Finally restores
            ' the normal cursor on every path, including the early Exit Sub returns.
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
            Me.Close()
        Finally
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Opens the B2B connection wizard to create a new set on the shared tables, then recalculates
    ''' every figure that depends on connections.
    ''' </summary>
    Private Sub btnAddDeals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDeals.Click
        Try

            ' A customer is required first. Without one, focus moves to the customer search button
            ' and nothing opens.
            If iCustomerID <= 0 Then
                mCommon.MsgBox(mCommon.GetResourceString("frmCustomerSearch_Text"), MsgBoxStyle.Information, "calritro connect")
                btnCustomerSearch.Focus()
                Exit Sub
            End If

            ' The wizard receives every shared table by reference and no existing connection IDs,
            ' which sets it up to create a new connection.
            Dim frmB2B As New frmB2BConnectionWizard(chkExcludeVat.Checked, mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtSaleOrderDetailsTemp, Nothing, False, 0, 0, False, _
                                                    Nothing, 0D, 0D, Nothing, Nothing, iSalePersonID, chkPO.Checked, iFulfillemntSiteID, 0D)

            frmB2B.CalritroOwner = Me
            frmB2B.StartPosition = FormStartPosition.CenterScreen

            frmB2B.dMinimumMargin = mdMinimumMargin

            If iCustomerID > 0 Then
                Dim oSession As New Calritro.View.Common.ws.cCalritroAuthentication
                oSession.UserName = Calritro.View.Common.cSession.UserName
                oSession.Password = Calritro.View.Common.cSession.Password
                Calritro.View.Common.oWS.cCalritroAuthenticationValue = oSession
                ' CustomerListForSale has to return at least one row. Rows(0) on an empty result
                ' throws, and the Catch below reports it.
                Dim dsCustomer As DataSet = Calritro.View.Common.oWS.CustomerListForSale(iCustomerID, Calritro.View.Common.cSession.DealerCode)
                frmB2B.SaleCustomer = dsCustomer.Tables(0).Rows(0)
            End If

            ' On cancel only the grid colours are refreshed. Totals are not recalculated, because
            ' the wizard result was not OK.
            If frmB2B.ShowDialog <> Windows.Forms.DialogResult.OK Then
                ChangeColorMinimumGPAgrtGP()
                frmB2B.Dispose()
                Exit Sub
            End If
            frmB2B.Dispose()

            ' Totals first, then order-level GP, then invoice settings, then per-line GP for every
            ' component, so each later step reads figures the earlier one produced.
            CalculateTotal()

            CalculateGP(False)

            SetSingleInvoiceSetting()

            If Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Rows.Count > 0 Then
                For Each dr As DataRow In dtConnectionComponent.Rows
                    ' Deleted rows are skipped because reading a column of a deleted DataRow
                    ' throws. Components without a SaleOrderDetailID have no line to rate.
                    If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr.Item("SaleOrderDetailID")) Then
                        CalculateGPIndividualItem(CInt(dr.Item("SaleOrderDetailID")))
                    End If
                Next
            End If

            GetdatasetforMonthlyChargesDetails()

            ChangeColorMinimumGPAgrtGP()
            ValidateDuplicate()

            RefreshInventoryDetails(True, False, "")

            ' Buttons and availability checks are refreshed only when the grid view still has
            ' rows.
            If dvSOD.Count > 0 Then
                Call ChangeButtonState(True, True, True, True, False)
                ValidateAllUnavailableProducts(False, False)
                SetStatusCheckBoxes(False, False)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Removes a whole connection set: its connection rows, components, matching commissions and
    ''' proof links. It also takes back the quantities those rows added to deposit and connectable
    ''' detail lines.
    ''' </summary>
    Private Sub btnDeleteDeals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDeals.Click
        Try

            ' Only current rows are counted, so sets already deleted in this session do not count
            ' as removable.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                mCommon.MsgBox("There are no connection(s) to remove.", vbInformation, "calritro connect")
                Exit Sub
            End If

            ' -999999999 marks "no single set identified". The loop seeds from the first row and
            ' falls back to the sentinel as soon as a row belongs to a different set. Example:
            ' rows (Main null, Def 5) and (Main 0, Def 5) form one set; adding (Main 7, Def 5)
            ' forces the picker.
            Dim MainConnectionID As Integer = -999999999
            Dim ConnectionDefinitionID As Integer = 0
            Dim CreditCheckID As Integer = 0

            Dim drs As DataRow
            For Each drs In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If MainConnectionID = -999999999 Then
                    MainConnectionID = IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID"))
                    ConnectionDefinitionID = drs.Item("ConnectionDefinitionID")
                Else
                    If MainConnectionID <> IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID")) Or ConnectionDefinitionID <> drs.Item("ConnectionDefinitionID") Then
                        MainConnectionID = -999999999
                        ConnectionDefinitionID = 0
                        Exit For
                    End If
                End If

            Next

            ' When more than one set exists, the user picks one in frmSelectConnection and its
            ' ConnectionID and ConnectionDefinitionID are used.
            If MainConnectionID = -999999999 Then
                Dim frmSelectConn As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, True, True)
                frmSelectConn.StartPosition = FormStartPosition.CenterScreen
                frmSelectConn.ShowDialog()
                MainConnectionID = frmSelectConn.ConnectionID
                ConnectionDefinitionID = frmSelectConn.ConnectionDefinitionID
                frmSelectConn.Dispose()
            End If

            ' If no set was identified, or the definition is 0, the removal stops without touching
            ' any table.
            If MainConnectionID = -999999999 Or ConnectionDefinitionID = 0 Then
                mCommon.MsgBox("There are no connection(s) to remove.", vbInformation, "calritro connect")
                Exit Sub
            End If

            If mCommon.MsgBox(mCommon.GetResourceString("Delete_ConnectionSet_Confirm_Msg"), vbYesNo + vbQuestion, "calritro connect") = Windows.Forms.DialogResult.Yes Then

                ' When an order is edited regardless, the whole set is checked for despatched
                ' components before anything is deleted. A single despatched component therefore
                ' aborts with every table unchanged.
                If bEditSaleOrderRegardless Then
                    ' This Select has no row-state filter, so deleted rows come back too. The
                    ' RowState test below keeps them out, since reading a deleted row's item
                    ' throws.
                    Dim drsConnection As DataRow() = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID)
                    Dim intConnection As Integer
                    For intConnection = 0 To drsConnection.Length - 1
                        Dim drConnection As DataRow = drsConnection(intConnection)
                        If drConnection.RowState = DataRowState.Added Or drConnection.RowState = DataRowState.Modified Or drConnection.RowState = DataRowState.Unchanged Then
                            Dim ConnectionID As Integer = CInt(drConnection.Item("ConnectionID"))
                            Dim drsConnectioncomponent As DataRow() = dtConnectionComponent.Select("isnull(DespatchdetailID,0) > 0 and ConnectionID =" & ConnectionID)
                            If drsConnectioncomponent.Length > 0 Then
                                mCommon.MsgBox("Unable to remove despatched connections.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        End If
                    Next
                End If

                ' The credit check is taken from the first connection in the set that has one. If
                ' none has one, CreditCheckID stays 0 and the lookup below searches for ID 0.
                Dim drsConn() As DataRow = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                Dim i As Integer
                Dim dr As DataRow
                For i = 0 To drsConn.Length - 1
                    dr = drsConn(i)
                    If Not IsDBNull(dr.Item("CreditCheckID")) Then
                        CreditCheckID = dr.Item("CreditCheckID")
                        Exit For
                    End If
                Next

                Dim drCreditCheck As DataRow() = dtCreditCheck.Select(" CreditCheckID =" & CreditCheckID, Nothing, DataViewRowState.CurrentRows)

                If Not drCreditCheck Is Nothing AndAlso drCreditCheck.Length > 0 Then
                    ' Null deposit item and amount are read as 0. A zero DepItem skips the deposit
                    ' adjustment entirely.
                    Dim DepItem As Integer = IIf(IsDBNull(drCreditCheck(0).Item("DepItem")), 0, drCreditCheck(0).Item("DepItem"))
                    Dim DepositAmt As Decimal = IIf(IsDBNull(drCreditCheck(0).Item("DepositAmt")), 0, drCreditCheck(0).Item("DepositAmt"))

                    ' The deposit line matched by product and price loses one unit for the removed
                    ' set. Without a matching detail line no deposit line changes.
                    If DepItem > 0 Then
                        Dim drSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select(" ProductID =" & DepItem & " and isnull(SellingPrice,0)=" & DepositAmt, Nothing, DataViewRowState.CurrentRows)
                        If drSaleOrderDetail.Length > 0 Then
                            ' A quantity that drops to 0 or below removes the line. First its temp
                            ' row is flagged bDeleted, so the temp table records the removal
                            ' before the detail row itself is deleted.
                            drSaleOrderDetail(0).Item("Quantity") -= 1
                            If Not drSaleOrderDetail(0).Item("Quantity") > 0 Then
                                Dim drsTemp As DataRow() = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drSaleOrderDetail(0).Item("SaleOrderDetailID"))
                                If drsTemp.Length > 0 Then
                                    drsTemp(0).Item("bDeleted") = 1
                                End If

                                drSaleOrderDetail(0).Delete()
                            Else
                                ' Line total is quantity times (price plus tax minus discount).
                                ' Example: quantity 3 going to 2 at price 10, tax 2, discount 1
                                ' gives 2 × 11 = 22.
                                drSaleOrderDetail(0).Item("Total") = drSaleOrderDetail(0).Item("Quantity") * (drSaleOrderDetail(0).Item("SellingPrice") + drSaleOrderDetail(0).Item("TotalTax") - drSaleOrderDetail(0).Item("DiscountAmount"))
                            End If
                        End If
                    End If
                    ' Only a credit check added in this session is deleted. One already stored
                    ' stays in the table.
                    If drCreditCheck(0).RowState = DataRowState.Added Then
                        drCreditCheck(0).Delete()
                    End If

                End If

                ' No row-state filter here either, so the RowState check below excludes deleted
                ' rows.
                Dim drsConnection1() As DataRow = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID)
                Dim j As Integer
                Dim drConnection1 As DataRow
                For j = 0 To drsConnection1.Length - 1
                    drConnection1 = drsConnection1(j)

                    If drConnection1.RowState = DataRowState.Added Or drConnection1.RowState = DataRowState.Modified Or drConnection1.RowState = DataRowState.Unchanged Then

                        ' ConnectionID is read before Delete because the row's columns cannot be
                        ' read once it is deleted.
                        Dim ConnectionID As Integer = CInt(drConnection1.Item("ConnectionID"))

                        drConnection1.Delete()

                        ' Every component of the removed connection is processed, and each one
                        ' takes one unit off its connectable detail line.
                        Dim drsConnectioncomponent As DataRow() = dtConnectionComponent.Select("ConnectionID =" & ConnectionID)
                        Dim k As Integer
                        Dim drConnectioncomponent As DataRow
                        For k = 0 To drsConnectioncomponent.Length - 1
                            drConnectioncomponent = drsConnectioncomponent(k)
                            If drConnectioncomponent.RowState = DataRowState.Added Or drConnectioncomponent.RowState = DataRowState.Modified Or drConnectioncomponent.RowState = DataRowState.Unchanged Then

                                ' Each component reduces its line by one unit. Example: a
                                ' connectable line of quantity 2 shared by two components in the
                                ' removed set reaches 0, and the line is deleted.
                                Dim drSaleOrderDetail1() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drConnectioncomponent.Item("SaleOrderDetailID") & " and bIsConnectable=True")
                                If drSaleOrderDetail1.Length > 0 Then
                                    drSaleOrderDetail1(0).Item("Quantity") -= 1
                                    If drSaleOrderDetail1(0).Item("Quantity") < 1 Then

                                        Dim drsTemp As DataRow() = dtSaleOrderDetailsTemp.Select("SaleOrderDetailID =" & drSaleOrderDetail1(0).Item("SaleOrderDetailID"))
                                        If drsTemp.Length > 0 Then
                                            drsTemp(0).Item("bDeleted") = 1
                                        End If

                                        drSaleOrderDetail1(0).Delete()
                                    Else
                                        drSaleOrderDetail1(0).Item("Total") = drSaleOrderDetail1(0).Item("Quantity") * (drSaleOrderDetail1(0).Item("SellingPrice") + drSaleOrderDetail1(0).Item("TotalTax") - drSaleOrderDetail1(0).Item("DiscountAmount"))
                                    End If

                                    ' In quick mode, the sale order item holding this component's
                                    ' trackable item on the same detail line is deleted as well.
                                    If bQuickMode Then
                                        If Val(drConnectioncomponent.Item("TrackableItemID") & "") > 0 Then
                                            If Not dtSaleOrderItem Is Nothing AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                                                Dim drsSaleOrderItem As DataRow() = dtSaleOrderItem.Select("SaleOrderDetailID = " & drConnectioncomponent.Item("SaleOrderDetailID") & " And TrackableItemID = " & drConnectioncomponent.Item("TrackableItemID"))
                                                If drsSaleOrderItem.Length > 0 Then
                                                    drsSaleOrderItem(0).Delete()
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' Commission rows are deleted only when added in this session.
                                ' Previously stored commission rows stay, while the component
                                ' itself is deleted.
                                Dim drsConnComm As DataRow() = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & drConnectioncomponent.Item("ConnectionComponentID"))
                                Dim m As Integer
                                Dim drConnCommission As DataRow
                                For m = 0 To drsConnComm.Length - 1
                                    drConnCommission = drsConnComm(m)
                                    If drConnCommission.RowState = DataRowState.Added Then
                                        drConnCommission.Delete()
                                    End If
                                Next
                                drConnectioncomponent.Delete()
                            End If
                        Next

                        ' Only the first current proof link of the connection is checked, and it
                        ' is deleted only if it was added in this session.
                        Dim drProofConnection As DataRow() = dtProofConnection.Select(" ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)

                        If Not drProofConnection Is Nothing AndAlso drProofConnection.Length > 0 Then
                            If drProofConnection(0).RowState = DataRowState.Added Then
                                drProofConnection(0).Delete()
                            End If
                        End If
                    End If

                Next

                ' Totals and GP are recalculated after all rows of the set are gone, so they
                ' reflect the whole removal at once.
                CalculateTotal()

                CalculateGP(False)

                ' After any removal the quantity and edit buttons are disabled.
                btnIncreaseQty.Enabled = False
                btnDecreaseQty.Enabled = False
                btnEditAll.Enabled = False
                btnEditItem.Enabled = False
                btnEditCashBack.Enabled = False
                btnEditCost.Enabled = False

                ' Deal buttons are switched off only when the grid view has no rows left.
                If dvSOD.Count <= 0 Then Call ChangeButtonState(False, False, False, False, False)

                SetStatusCheckBoxes(False, False)
                GetdatasetforMonthlyChargesDetails()
                ValidateDuplicate()

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Edits the chosen connection set in the B2B wizard. When the connection is complete and
    ''' regardless-editing is off, the set can only be viewed in frmConnectionView.
    ''' </summary>
    Private Sub btnEditDeals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDeals.Click
        Try
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                ' The message depends on the button caption: a "View Connections" caption reports
                ' nothing to view, any other caption reports nothing to edit.
                ShowMassage(btnEditDeals.Text)
                Exit Sub
            End If

            ' Set detection works as in removal: one shared MainConnectionID and
            ' ConnectionDefinitionID, or the sentinel when rows differ.
            Dim MainConnectionID As Integer = -999999999
            Dim ConnectionDefinitionID As Integer = 0
            Dim drs As DataRow
            For Each drs In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If MainConnectionID = -999999999 Then
                    MainConnectionID = IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID"))
                    ConnectionDefinitionID = drs.Item("ConnectionDefinitionID")
                Else
                    If MainConnectionID <> IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID")) Or ConnectionDefinitionID <> drs.Item("ConnectionDefinitionID") Then
                        MainConnectionID = -999999999
                        ConnectionDefinitionID = 0
                        Exit For
                    End If
                End If
            Next

            If MainConnectionID = -999999999 Then
                Dim frmSelectConn As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, False, True)
                frmSelectConn.StartPosition = FormStartPosition.CenterScreen
                frmSelectConn.ShowDialog()
                MainConnectionID = frmSelectConn.ConnectionID
                ConnectionDefinitionID = frmSelectConn.ConnectionDefinitionID
                frmSelectConn.Dispose()
            End If

            If MainConnectionID = -999999999 Or ConnectionDefinitionID = 0 Then
                ShowMassage(btnEditDeals.Text)
            Else
                ' ConnectionIDs grows by one slot per row with ReDim Preserve, keeping the Select
                ' order. With no matching rows it stays Nothing.
                Dim drsConnections1 As DataRow() = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                Dim ConnectionIDs() As Integer
                Dim i1 As Integer
                Dim dr As DataRow
                For i1 = 0 To drsConnections1.Length - 1
                    dr = drsConnections1(i1)
                    If ConnectionIDs Is Nothing Then
                        ReDim ConnectionIDs(0)
                    Else
                        ReDim Preserve ConnectionIDs(ConnectionIDs.GetUpperBound(0) + 1)
                    End If

                    ConnectionIDs(ConnectionIDs.Length - 1) = dr.Item("ConnectionID")
                Next

                ' A checked chkConnection without regardless-editing means the set is not
                ' editable, so the user is offered a view of it instead.
                If chkConnection.CheckState = CheckState.Checked AndAlso Not bEditSaleOrderRegardless Then

                    Dim ConnectionIDs1() As Integer
                    ReDim ConnectionIDs1(ConnectionIDs.Length)

                    Dim drsConnections As DataRow() = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                    Dim i As Integer
                    Dim dr1 As DataRow
                    Dim iIndex As Integer
                    For i = 0 To drsConnections.Length - 1
                        dr1 = drsConnections(i)
                        ' iIndex starts at 0 by default and advances once per row, filling
                        ' ConnectionIDs1 in the same order as the Select.
                        ConnectionIDs1.SetValue(dr1.Item("ConnectionID"), iIndex)
                        iIndex = iIndex + 1
                    Next

                    ' With a "View Connections" caption the view opens without asking. Otherwise a
                    ' No answer ends the handler with no recalculation.
                    If ShowMassageForNonEditable(btnEditDeals.Text) Then

                        Dim frmConnView As New frmConnectionView
                        frmConnView.CalritroOwner = Me
                        frmConnView.ConnectionIDs = ConnectionIDs1

                        If frmConnView.ShowDialog <> Windows.Forms.DialogResult.OK Then
                            frmConnView.Dispose()
                            Exit Sub
                        End If
                        frmConnView.Dispose()
                    Else
                        Exit Sub
                    End If

                Else


                    ' The wizard receives this set's connection IDs and keys. IIf(mbEdit, False,
                    ' True) passes the inverse of mbEdit.
                    Dim frmB2B As New frmB2BConnectionWizard(chkExcludeVat.Checked, mCommon.ConnectionStatus.CreateConnection, miStcockSiteID, mbConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtSaleOrderDetailsTemp _
                                                              , ConnectionIDs, False, MainConnectionID, ConnectionDefinitionID, IIf(mbEdit, False, True), Nothing, 0D, 0D, Nothing, Nothing, iSalePersonID, chkPO.Checked, iFulfillemntSiteID, 0D)
                    frmB2B.CalritroOwner = Me

                    frmB2B.dMinimumMargin = mdMinimumMargin


                    frmB2B.StartPosition = FormStartPosition.CenterScreen

                    If iCustomerID > 0 Then
                        Dim oSession As New Calritro.View.Common.ws.cCalritroAuthentication
                        oSession.UserName = Calritro.View.Common.cSession.UserName
                        oSession.Password = Calritro.View.Common.cSession.Password
                        Calritro.View.Common.oWS.cCalritroAuthenticationValue = oSession
                        Dim dsCustomer As DataSet = Calritro.View.Common.oWS.CustomerListForSale(iCustomerID, Calritro.View.Common.cSession.DealerCode)
                        frmB2B.SaleCustomer = dsCustomer.Tables(0).Rows(0)
                    End If

                    ' On cancel only the colours are refreshed, and the recalculation below is
                    ' skipped.
                    If frmB2B.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frmB2B.Dispose()

                        ChangeColorMinimumGPAgrtGP()
                        Exit Sub
                    End If
                    frmB2B.Dispose()

                End If


                ' Both the view and the edit paths reach the same recalculation sequence used
                ' after adding a set.
                CalculateTotal()

                CalculateGP(False)

                SetSingleInvoiceSetting()

                If Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Rows.Count > 0 Then
                    For Each drConnComp As DataRow In dtConnectionComponent.Rows
                        If drConnComp.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(drConnComp.Item("SaleOrderDetailID")) Then
                            CalculateGPIndividualItem(CInt(drConnComp.Item("SaleOrderDetailID")))
                        End If
                    Next
                End If


                RefreshInventoryDetails(True, False, "")

                ' Buttons and availability checks are refreshed only when editing and the grid has
                ' rows.
                If mbEdit And dvSOD.Count > 0 Then
                    Call ChangeButtonState(True, True, True, True, False)
                    ValidateAllUnavailableProducts(False, False)
                End If

                SetStatusCheckBoxes(False, False)
                GetdatasetforMonthlyChargesDetails()
                ChangeColorMinimumGPAgrtGP()
                ValidateDuplicate()

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")

        End Try

    End Sub

    Private Sub btnEditDeals_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditDeals.TextChanged

        Try

            ' When the edit button itself shows connections, the separate view button is hidden.
            ' Option Compare Text makes this comparison ignore case.
            If btnEditDeals.Text = "View Connections" Then
                btnViewConnection.Visible = False
            Else
                btnViewConnection.Visible = True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmConnectionView for a set's connections whose status ID is not 1. A set whose
    ''' connections all have status 1 gets a message instead.
    ''' </summary>
    Private Sub btnViewConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewConnection.Click
        Try
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim MainConnectionID As Integer = -999999999
            Dim ConnectionDefinitionID As Integer = 0
            Dim drs As DataRow
            For Each drs In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If MainConnectionID = -999999999 Then
                    MainConnectionID = IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID"))
                    ConnectionDefinitionID = drs.Item("ConnectionDefinitionID")
                Else
                    If MainConnectionID <> IIf(IsDBNull(drs.Item("MainConnectionID")), 0, drs.Item("MainConnectionID")) Or ConnectionDefinitionID <> drs.Item("ConnectionDefinitionID") Then
                        MainConnectionID = -999999999
                        ConnectionDefinitionID = 0
                        Exit For
                    End If
                End If
            Next

            If MainConnectionID = -999999999 Then
                Dim frmSelectConn As New frmSelectConnection(dtConnection, dtConnectionComponent, dtProduct, 0, False, True)
                frmSelectConn.StartPosition = FormStartPosition.CenterScreen
                frmSelectConn.ShowDialog()
                MainConnectionID = frmSelectConn.ConnectionID
                ConnectionDefinitionID = frmSelectConn.ConnectionDefinitionID
                frmSelectConn.Dispose()
            End If

            If MainConnectionID = -999999999 Or ConnectionDefinitionID = 0 Then
                mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim ConnectionIDsN() As Integer

            Dim drsConnections As DataRow() = dtConnection.Select("isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
            Dim i As Integer
            Dim dr As DataRow
            For i = 0 To drsConnections.Length - 1
                dr = drsConnections(i)
                ' Status 1 connections are left out. Example: a set with statuses 1, 3 and 3
                ' collects two IDs.
                If dr.Item("ConnectionStatusID") <> 1 Then
                    If ConnectionIDsN Is Nothing Then
                        ReDim ConnectionIDsN(0)
                    Else
                        ReDim Preserve ConnectionIDsN(ConnectionIDsN.GetUpperBound(0) + 1)
                    End If

                    ConnectionIDsN(ConnectionIDsN.Length - 1) = dr.Item("ConnectionID")
                End If
            Next

            If Not ConnectionIDsN Is Nothing AndAlso ConnectionIDsN.Length > 0 Then

                Dim ConnectionIDsN1() As Integer
                ReDim ConnectionIDsN1(ConnectionIDsN.Length)

                ' isnull(ConnectionStatusID,1) counts a null status as 1, so a null-status row is
                ' excluded here as well.
                Dim drsConnections1 As DataRow() = dtConnection.Select("isnull(ConnectionStatusID,1) <> 1 and isnull(MainConnectionID,0) =" & MainConnectionID & " and ConnectionDefinitionID =" & ConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                Dim j As Integer
                Dim drs1 As DataRow
                Dim iIndex As Integer
                For j = 0 To drsConnections1.Length - 1
                    drs1 = drsConnections1(j)
                    ConnectionIDsN1.SetValue(drs1.Item("ConnectionID"), iIndex)
                    iIndex = iIndex + 1
                Next

                Dim frmConnView As New frmConnectionView
                frmConnView.CalritroOwner = Me
                frmConnView.ConnectionIDs = ConnectionIDsN1

                ' Both dialog results end the handler the same way: the view form is disposed and
                ' nothing is recalculated.
                If frmConnView.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    frmConnView.Dispose()
                    Exit Sub
                End If
                frmConnView.Dispose()
            Else
                mCommon.MsgBox("There are no connected/pending connection(s)  to view.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the financial detail editor for the grid's current detail line. For connectable lines
    ''' it first resolves the connection set, then passes kit fund figures and recalculates the
    ''' line's GP.
    ''' </summary>
    Private Sub btnEditAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditAll.Click
        Try

            Dim MainConnectionID As Integer = -999999999
            Dim ConnectionDefinitionID As Integer = 0
            Dim SaleOrderDetailID As Integer = 0


            Dim bSelected As Boolean
            ' The line comes from the CurrencyManager position of dvSOD, which is the row
            ' currently selected in the bound grid.
            Dim cm As CurrencyManager = CType(Me.BindingContext(Me.dvSOD), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim bAuthorized As Boolean = frmUserRightsValidate.VerifyUserRight(mCommon.AccessRight.UpdateFnPItem, mCommon.AccessRightValue.Edit, Calritro.View.Common.cSession.LogedInEmployeeID, False)

            ' Only connectable lines need a connection set, so only they go through set detection.
            Dim bIsConnectable As Boolean = drv.Item("bIsConnectable")

            SaleOrderDetailID = drv.Item("SaleOrderDetailID")

            If bIsConnectable Then

                ' The loop exits after its first pass, so the set is taken from the first current
                ' component of this line. If the line has no components, the sentinel remains.
                For Each dr As DataRow In dtConnectionComponent.Select("SaleOrderDetailID =" & SaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)

                    If MainConnectionID = -999999999 Then
                        MainConnectionID = IIf(IsDBNull(dr.Item("MainConnectionID")), 0, dr.Item("MainConnectionID"))
                        ConnectionDefinitionID = dr.Item("ConnectionDefinitionID")
                    Else
                        If MainConnectionID <> CInt(IIf(IsDBNull(dr.Item("MainConnectionID")), 0, dr.Item("MainConnectionID"))) OrElse ConnectionDefinitionID <> dr.Item("ConnectionDefinitionID") Then
                            MainConnectionID = -999999999
                            ConnectionDefinitionID = 0
                            Exit For
                        End If
                    End If

                    Exit For
                Next

                If MainConnectionID = -999999999 Then

                    ' Merging row arrays creates tables named after their source tables. The
                    ' picker reads them as tblConnection and tblConnectionComponent, and only the
                    ' first component's connection is merged.
                    Dim ds As New DataSet

                    For Each dr As DataRow In dtConnectionComponent.Select("SaleOrderDetailID =" & SaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)

                        ds.Merge(dtConnection.Select("ConnectionID =" & dr.Item("ConnectionID"), Nothing, DataViewRowState.CurrentRows))
                        ds.Merge(dtConnectionComponent.Select("ConnectionID =" & dr.Item("ConnectionID"), Nothing, DataViewRowState.CurrentRows))

                        Exit For

                    Next

                    Dim frmSelectConn As New frmSelectConnection(ds.Tables("tblConnection"), ds.Tables("tblConnectionComponent"), dtProduct, 0, False, True)
                    frmSelectConn.StartPosition = FormStartPosition.CenterScreen
                    frmSelectConn.ShowDialog()
                    MainConnectionID = frmSelectConn.ConnectionID
                    ConnectionDefinitionID = frmSelectConn.ConnectionDefinitionID
                    frmSelectConn.Dispose()
                End If

                ' A connectable line with no identified set ends here. Non-connectable lines skip
                ' this check and keep the sentinel and 0 as their keys.
                If MainConnectionID = -999999999 Or ConnectionDefinitionID = 0 Then
                    Exit Sub
                End If

            End If

            Dim iKitFundAmount As Decimal = 0
            Dim iTotalKitPrice As Decimal = 0
            Dim tmpKitFund As Decimal = 0

            ' Kit fund still available equals CashbackDiscount minus the redemption discounts
            ' already on current lines. Example: 100 − (30 + 20) = 50.
            For Each drSaleOrderDetail As DataRow In dtSaleOrderDetail.Select("", "", DataViewRowState.CurrentRows)
                iTotalKitPrice += Val(drSaleOrderDetail.Item("TotalCashBackRedemptionDiscount") & "")
            Next

            iKitFundAmount = CashbackDiscount - iTotalKitPrice


            ' tmpKitFund sums KitFundAmount over all current connections, with nulls counted as 0
            ' through Val.
            For Each drConn As DataRow In dtConnection.Select("", "", DataViewRowState.CurrentRows)
                tmpKitFund += Val(drConn.Item("KitFundAmount") & "")
            Next

            Dim iConnectionKitFundAmount As Decimal = 0

            ' The selected set's kit fund is read from the connection whose ConnectionID equals
            ' MainConnectionID. If none matches, the amount stays 0.
            If dtConnection.Select("ConnectionID=" & MainConnectionID).Length > 0 Then
                Dim drConnection As DataRow = dtConnection.Select("ConnectionID=" & MainConnectionID)(0)
                iConnectionKitFundAmount = IIf(IsDBNull(drConnection.Item("KitFundAmount")), 0, drConnection.Item("KitFundAmount"))
            End If

            ' The set's own share comes off the total only if it does not exceed it. Example:
            ' total 80, set 30, leaves 50 passed as used elsewhere.
            If tmpKitFund >= iConnectionKitFundAmount Then tmpKitFund = tmpKitFund - iConnectionKitFundAmount

            ' The VAT flag is refreshed right before it is passed to the editor.
            CheckKitFundProductVat()

            ' A sale person ID of 0 falls back to the logged-in employee.
            Dim frmFinancialEdit As New frmB2BFinancialDetailEdit(Nothing, miSaleOrderID, miSaleStatusID, dtSaleOrderDetail, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, MainConnectionID, ConnectionDefinitionID _
                                                     , SaleOrderDetailID, dtProduct, bAuthorized, chkExcludeVat.Checked, bIsConnectable, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), bAllowToAddCashBackDiscount, iKitFundAmount, iConnectionKitFundAmount, bAllowUtilizeKitFundFromSameSaleOrder, tmpKitFund, True, bKitFundProductwithVat)

            frmFinancialEdit.StartPosition = FormStartPosition.CenterScreen
            frmFinancialEdit.CalritroOwner = Me
            frmFinancialEdit.ShowDialog()
            frmFinancialEdit.Dispose()

            ' Recalculation runs whatever the dialog result, so the edited line's GP and colours
            ' always reflect the tables as they now stand.
            CalculateTotal()

            CalculateGP(False)

            CalculateGPIndividualItem(SaleOrderDetailID)

            ChangeColorMinimumGPAgrtGP()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A Yes answer marks the quotation as sent and a No answer clears it. Either way the checkbox
    ''' state and colour follow, and Tag keeps the resulting state.
    ''' </summary>
    Private Sub btnQuote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuote.Click

        If mCommon.MsgBox(mCommon.GetResourceString("Quotation_Msg"), vbYesNo + vbInformation, "calritro connect") = Windows.Forms.DialogResult.Yes Then
            dtSaleOrder.Rows(0).Item("IsSentQuotation") = 1
            chkQuotation.CheckState = CheckState.Checked
            chkQuotation.ForeColor = mCommon.COMPLETEDCOLOR
        Else
            dtSaleOrder.Rows(0).Item("IsSentQuotation") = 0
            chkQuotation.CheckState = CheckState.Unchecked
            chkQuotation.ForeColor = mCommon.NOTCOMPLETEDCOLOR
        End If

        chkQuotation.Tag = chkQuotation.CheckState

    End Sub

    Private Sub btnGP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGP.Click
        ' Order GP is recalculated with True only when the user holds the SaleLowMargin edit
        ' right.
        If frmUserRightsValidate.VerifyUserRight(mCommon.AccessRight.SaleLowMargin, mCommon.AccessRightValue.Edit, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then

            CalculateGP(True)

        End If
    End Sub

    ''' <summary>
    ''' Runs the B2B connecting dialog over the shared tables, then refreshes status checkboxes and
    ''' switches the deal buttons once the connection is complete.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Try
            Dim frmConnecting As New frmB2BConnecting(dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, ds, lblSaleNo.Text, lnkCustomer.Text)
            frmConnecting.CalritroOwner = Me
            frmConnecting.StartPosition = FormStartPosition.CenterScreen
            frmConnecting.ShowDialog()
            frmConnecting.Dispose()

            SetStatusCheckBoxes(False, False)

            If chkConnection.CheckState = CheckState.Checked And Not bEditSaleOrderRegardless Then
                ' Setting this caption fires btnEditDeals_TextChanged, which hides the separate
                ' view button.
                btnEditDeals.Text = "View Connections"
            End If

            If chkConnection.CheckState = CheckState.Checked Then
                btnConnect.Visible = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Totals monthly charges by product across current detail lines, shows the sum on
    ''' lnkMonthlyCharge and returns the rows in a new DataSet. Callers in this file use only the
    ''' label update.
    ''' </summary>
    Private Function GetdatasetforMonthlyChargesDetails() As DataSet
        Try


            Dim dtMonthlychargers As New DataTable("Monthlychargers")
            Dim dsMonthlychargers As New DataSet
            Dim TotalMonthlycharge As Decimal = 0
            If dtMonthlychargers.Rows.Count = 0 Then
                dtMonthlychargers.Columns.Clear()
                dtMonthlychargers.Columns.Add("ProductID", GetType(System.Int32))
                dtMonthlychargers.Columns.Add("ProductCode", GetType(System.String))
                dtMonthlychargers.Columns.Add("ProductName", GetType(System.String))
                dtMonthlychargers.Columns.Add("Quantity", GetType(System.Decimal))
                dtMonthlychargers.Columns.Add("Monthlycharge", GetType(System.Decimal))
                dtMonthlychargers.Columns.Add("Total", GetType(System.Decimal))

            End If

            ' Select() with no arguments returns the current rows, so deleted detail lines are not
            ' counted.
            For Each drsod As DataRow In dtSaleOrderDetail.Select

                ' Only products whose cached MonthlyCharge is non-null contribute.
                Dim drPMD() As DataRow = Calritro.View.Common.cSession.dsCache.Tables("tblProduct").Select("ProductID = " & Val(drsod.Item("ProductID") & "") & " and MonthlyCharge is not null ")
                If drPMD.Length > 0 Then
                    Dim drtempPMD() As DataRow = dtMonthlychargers.Select("ProductID = " & Val(drsod.Item("ProductID") & ""))
                    Dim drow As DataRow
                    If drtempPMD.Length > 0 Then
                        drow = drtempPMD(0)
                    Else
                        drow = dtMonthlychargers.NewRow
                        dtMonthlychargers.Rows.Add(drow)
                        drow.Item("ProductID") = drPMD(0).Item("ProductID")
                        drow.Item("ProductCode") = drPMD(0).Item("ProductCode")
                        drow.Item("ProductName") = drPMD(0).Item("Name")
                        drow.Item("Monthlycharge") = drPMD(0).Item("Monthlycharge")
                    End If
                    ' Quantities of the same product add into one row. Val turns the first, null
                    ' quantity into 0. Example: charge 15 on lines of quantity 1 and 2 gives
                    ' quantity 3 and total 45.
                    drow.Item("Quantity") = Val(drow.Item("Quantity") & "") + drsod.Item("Quantity")
                    drow.Item("Total") = Val(drPMD(0).Item("Monthlycharge") & "") * Val(drow.Item("Quantity") & "")
                End If

            Next

            For Each drr As DataRow In dtMonthlychargers.Select
                TotalMonthlycharge += Val(drr.Item("Total") & "")
            Next

            ' The total is formatted with the session currency symbol in front and two decimals.
            lnkMonthlyCharge.Text = Format(TotalMonthlycharge, Calritro.View.Common.cSession.CurrencySymbol + "#0.00")

            dsMonthlychargers.Merge(dtMonthlychargers)

            GetdatasetforMonthlyChargesDetails = dsMonthlychargers

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
            ' On error the function returns Nothing after the message, and the label keeps its
            ' previous text.
            GoTo vExit
        End Try
vExit:

    End Function

    ''' <summary>
    ''' Fixes the channel and approval type to B2B, translates fixed captions and hides delivery
    ''' options that B2B orders do not offer.
    ''' </summary>
    Private Sub IniSettings()
        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale - B2B", "")
        Me.miSaleOrderChannel = mCommon.SaleOrderChannel.B2B
        Me.miApprovalForSaleOrderID = mCommon.ApproveSaleOrder.B2B
        Me.lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Customer:", "")
        Me.lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("PO Reference:", "")
        Me.btnCustomerSearch.Text = Calritro.View.Common.mCommon.TranslateText("Search Customer", "")

        Me.chkBackOrder.Visible = False
        Me.chkPartialDelivery.Visible = False

    End Sub
    ''' <summary>
    ''' Writes AchievedGP and MinimumGP onto one detail line. A non-connectable line uses its own
    ''' price and cost. A connectable line uses the sum over its connection components, each rounded
    ''' to whole units. The shared totals are reset first, so values left by an earlier call never
    ''' leak in.
    ''' </summary>
    Protected Friend Sub CalculateGPIndividualItem(Optional ByVal iSaleOrderDetailID As Integer = 0)
        dTotalPrice = 0
        dTotalCost = 0
        dTotalCommission = 0
        dTotalCashBack = 0
        dTotalDiscount = 0
        dGrossProfit = 0
        dTotalKitFund = 0

        Dim dCashBackDiscount As Decimal = 0
        Dim dMINGPValue As Decimal = 0
        Dim SaleOrderDetail() As DataRow = Nothing
        Dim drSaleOrderDetail() As DataRow = Nothing
        Dim drConnectionComponent() As DataRow = Nothing
        Dim i As Integer = 1
        Dim bMove As Boolean = True
        ' Sales staff with this right have GP computed with full commission; others use the
        ' non-sale-staff commission column.
        bMove = mCommon.EmployeeAccessPermited(mCommon.AccessRight.AllowSaleSalesStaffCommission, False)
        Try

            Dim bGrossProfit As Boolean = False

            ' If the table had no pending changes before this call, AcceptChanges at the end
            ' clears the GP writes as well, so recalculating does not mark the order as changed.
            If dtSaleOrderDetail.GetChanges Is Nothing Then
                bGrossProfit = True
            End If

            If dtSaleOrderDetail.Rows.Count > 0 Then

                SaleOrderDetail = dtSaleOrderDetail.Select("bIsConnectable=0 and SaleOrderDetailID =  " & iSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)

                If SaleOrderDetail.Length > 0 Then

                    ' Net price is (selling price − restocking fee) × (quantity − cancelled).
                    ' Example: (50 − 5) × (3 − 1) = 90.
                    dTotalPrice = (SaleOrderDetail(0).Item("SellingPrice") - IIf(IsDBNull(SaleOrderDetail(0).Item("RestockingFee")), 0, SaleOrderDetail(0).Item("RestockingFee"))) * (SaleOrderDetail(0).Item("Quantity") - IIf(IsDBNull(SaleOrderDetail(0).Item("CanceledQty")), 0, SaleOrderDetail(0).Item("CanceledQty")))



                    ' Cost is picked in this order: dealer price when the session says so and the
                    ' channel is neither Distribution nor FulFillment, then actual cost for
                    ' trackable quick-mode lines, otherwise CostPrice times net quantity.
                    If Calritro.View.Common.cSession.UseDealerPriceasCost And (Not miSaleOrderChannel = mCommon.SaleOrderChannel.Distribution And Not miSaleOrderChannel = mCommon.SaleOrderChannel.FulFillment) Then

                        dTotalCost = SaleOrderDetail(0).Item("DealerPrice") * (SaleOrderDetail(0).Item("Quantity") - IIf(IsDBNull(SaleOrderDetail(0).Item("CanceledQty")), 0, SaleOrderDetail(0).Item("CanceledQty")))


                    ElseIf mbUseActualCost And bQuickMode And mbEdit And IIf(IsDBNull(SaleOrderDetail(0).Item("tmpDespatchQty")), 0, SaleOrderDetail(0).Item("tmpDespatchQty")) > 0 And IIf(IsDBNull(SaleOrderDetail(0).Item("IsTrackable")), False, SaleOrderDetail(0).Item("IsTrackable")) Then
                        ' While editing, actual cost is multiplied by tmpDespatchQty rather than
                        ' by the ordered quantity.
                        dTotalCost = Val(SaleOrderDetail(0).Item("ActualCost") & "") * IIf(IsDBNull(SaleOrderDetail(0).Item("tmpDespatchQty")), 0, SaleOrderDetail(0).Item("tmpDespatchQty"))

                    ElseIf mbUseActualCost And bQuickMode And Not mbEdit And IIf(IsDBNull(SaleOrderDetail(0).Item("DispatchedQty")), 0, SaleOrderDetail(0).Item("DispatchedQty")) > 0 And IIf(IsDBNull(SaleOrderDetail(0).Item("IsTrackable")), False, SaleOrderDetail(0).Item("IsTrackable")) Then
                        ' When not editing, actual cost is multiplied by DispatchedQty.
                        dTotalCost = Val(SaleOrderDetail(0).Item("ActualCost") & "") * IIf(IsDBNull(SaleOrderDetail(0).Item("DispatchedQty")), 0, SaleOrderDetail(0).Item("DispatchedQty"))

                    Else

                        dTotalCost = Val(SaleOrderDetail(0).Item("CostPrice") & "") * (SaleOrderDetail(0).Item("Quantity") - IIf(IsDBNull(SaleOrderDetail(0).Item("CanceledQty")), 0, SaleOrderDetail(0).Item("CanceledQty")))
                    End If

                End If

                drSaleOrderDetail = dtSaleOrderDetail.Select("SaleOrderDetailID =  " & iSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)

                If drSaleOrderDetail.Length > 0 Then

                    dTotalDiscount = IIf(IsDBNull(drSaleOrderDetail(0).Item("DiscountAmount")), 0, drSaleOrderDetail(0).Item("DiscountAmount")) * (drSaleOrderDetail(0).Item("Quantity") - IIf(IsDBNull(drSaleOrderDetail(0).Item("CanceledQty")), 0, drSaleOrderDetail(0).Item("CanceledQty")))
                    dCashBackDiscount = IIf(IsDBNull(drSaleOrderDetail(0).Item("TotalCashBackRedemptionDiscount")), 0, drSaleOrderDetail(0).Item("TotalCashBackRedemptionDiscount"))

                End If

                ' Commission and cashback are still 0 here, so a plain line's GP is price +
                ' redemption discount − cost − discount. Example: 90 − (60 + 10) = 20.
                dGrossProfit = Math.Round(dTotalPrice + dTotalCommission + dCashBackDiscount - (dTotalCost + dTotalCashBack + dTotalDiscount), 0)

                ' Minimum GP is the margin percentage of price plus commission. Example: 90 × 15 /
                ' 100 = 13.5, which Math.Round's banker's rounding turns into 14.
                dMINGPValue = Math.Round(((dTotalPrice + dTotalCommission) * mdMinimumMargin) / 100, 0)

                ' The row has to exist unfiltered, or (0) throws. On connectable lines these
                ' values are overwritten below.
                dtSaleOrderDetail.Select("SaleOrderDetailID =  " & iSaleOrderDetailID)(0).Item("AchievedGP") = dGrossProfit
                dtSaleOrderDetail.Select("SaleOrderDetailID =  " & iSaleOrderDetailID)(0).Item("MinimumGP") = dMINGPValue

                ' Any component linked to the line replaces the plain result with a sum over the
                ' components.
                drConnectionComponent = dtConnectionComponent.Select("SaleOrderDetailID =  " & iSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                If drConnectionComponent.Length > 0 Then
                    dGrossProfit = 0
                    For i = 1 To drConnectionComponent.Length
                        If Not IsDBNull(drConnectionComponent(i - 1)("SaleOrderDetailID")) Then
                            ' Component price is Price × Quantity, with a null Price counted as 0.
                            dTotalPrice = (IIf(IsDBNull(drConnectionComponent(i - 1).Item("Price")), 0, drConnectionComponent(i - 1).Item("Price")) * drConnectionComponent(i - 1).Item("Quantity"))

                            ' Cost choice mirrors the plain-line order, but the despatch and
                            ' trackable tests read the parent detail line, while the rates come
                            ' from the component.
                            If Calritro.View.Common.cSession.UseDealerPriceasCost And Not miSaleOrderChannel = mCommon.SaleOrderChannel.Distribution And Not miSaleOrderChannel = mCommon.SaleOrderChannel.FulFillment Then

                                dTotalCost = IIf(IsDBNull(drConnectionComponent(i - 1).Item("DealerPrice")), 0, drConnectionComponent(i - 1).Item("DealerPrice")) * drConnectionComponent(i - 1).Item("Quantity")


                            ElseIf drSaleOrderDetail.Length > 0 And mbUseActualCost And bQuickMode And mbEdit And IIf(IsDBNull(drSaleOrderDetail(0).Item("tmpDespatchQty")), 0, drSaleOrderDetail(0).Item("tmpDespatchQty")) > 0 And IIf(IsDBNull(drSaleOrderDetail(0).Item("IsTrackable")), False, drSaleOrderDetail(0).Item("IsTrackable")) Then
                                dTotalCost = IIf(IsDBNull(drConnectionComponent(i - 1)("ActualCost")), 0, drConnectionComponent(i - 1)("ActualCost")) * drConnectionComponent(i - 1)("Quantity")

                            ElseIf drSaleOrderDetail.Length > 0 And mbUseActualCost And bQuickMode And Not mbEdit And IIf(IsDBNull(drSaleOrderDetail(0).Item("DispatchedQty")), 0, drSaleOrderDetail(0).Item("DispatchedQty")) > 0 And IIf(IsDBNull(drSaleOrderDetail(0).Item("IsTrackable")), False, drSaleOrderDetail(0).Item("IsTrackable")) Then
                                dTotalCost = IIf(IsDBNull(drConnectionComponent(i - 1)("ActualCost")), 0, drConnectionComponent(i - 1)("ActualCost")) * drConnectionComponent(i - 1)("Quantity")
                            Else

                                dTotalCost = IIf(IsDBNull(drConnectionComponent(i - 1)("Cost")), 0, drConnectionComponent(i - 1)("Cost")) * drConnectionComponent(i - 1)("Quantity")
                            End If

                            If bMove Then
                                ' Both commission columns hold per-unit values and are multiplied
                                ' by the component quantity.
                                dTotalCommission = (IIf(IsDBNull(drConnectionComponent(i - 1).Item("TotalCommissionDueForGP")), 0, drConnectionComponent(i - 1).Item("TotalCommissionDueForGP"))) * drConnectionComponent(i - 1).Item("Quantity")
                            Else
                                dTotalCommission = (IIf(IsDBNull(drConnectionComponent(i - 1).Item("TotalNonSaleStaffCommissionForGP")), 0, drConnectionComponent(i - 1).Item("TotalNonSaleStaffCommissionForGP"))) * drConnectionComponent(i - 1).Item("Quantity")
                            End If

                            dTotalCashBack = (IIf(IsDBNull(drConnectionComponent(i - 1).Item("CashBack")), 0, drConnectionComponent(i - 1).Item("CashBack"))) * drConnectionComponent(i - 1).Item("Quantity")

                            ' Kit fund is subtracted only when the component table has that
                            ' column; otherwise it stays 0.
                            If dtConnectionComponent.Columns.Contains("KitFundAmount") Then
                                dTotalKitFund = IIf(IsDBNull(drConnectionComponent(i - 1).Item("KitFundAmount")), 0, drConnectionComponent(i - 1).Item("KitFundAmount")) * drConnectionComponent(i - 1).Item("Quantity")
                            End If
                        End If

                        ' dTotalDiscount and dCashBackDiscount are line-level figures, so they
                        ' enter only the first component's term. Example: two components with line
                        ' discount 5 take 5 off the line's GP.
                        dGrossProfit += Math.Round(dTotalPrice + dTotalCommission + IIf(i = 1, dCashBackDiscount, 0D) - (dTotalCost + dTotalCashBack + IIf(i = 1, dTotalDiscount, 0D) + dTotalKitFund), 0)

                        ' Each component's minimum is rounded before summing. Example: 13.5 and
                        ' 6.5 round to 14 and 6, giving 20.
                        dMINGPValue += Math.Round((dTotalPrice + dTotalCommission) * mdMinimumMargin / 100, 0)

                    Next i
                    dtSaleOrderDetail.Select("SaleOrderDetailID =  " & iSaleOrderDetailID)(0).Item("AchievedGP") = dGrossProfit
                    dtSaleOrderDetail.Select("SaleOrderDetailID =  " & iSaleOrderDetailID)(0).Item("MinimumGP") = dMINGPValue
                End If
            End If

            If bGrossProfit Then
                dtSaleOrderDetail.AcceptChanges()
                bGrossProfit = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
            GoTo vExit
        End Try
vExit:
    End Sub

    ''' <summary>
    ''' Shades grid rows light pink where the rounded MinimumGP is greater than the rounded
    ''' AchievedGP, and white otherwise. Example: minimum 14 against achieved 13 turns the row pink.
    ''' </summary>
    Private Sub ChangeColorMinimumGPAgrtGP()
        Dim MyBackColor As System.Drawing.Color
        Dim i As Integer

        Try
            ' Nothing is coloured while the MinimumGP column is missing or hidden.
            If Not dgvSaleOrderDetail.Columns.Contains("MinimumGP") Then Exit Sub
            If Not dgvSaleOrderDetail.Columns("MinimumGP").Visible Then Exit Sub

            MyBackColor = System.Drawing.Color.LightPink

            For i = 0 To dgvSaleOrderDetail.RowCount - 1

                Dim dMinimumGP As Decimal = CDec(Math.Round(Val(dgvSaleOrderDetail.Item("MinimumGP", i).Value), 0))
                Dim dAchievedGP As Decimal = CDec(Math.Round(Val(dgvSaleOrderDetail.Item("AchievedGP", i).Value), 0))
                If dMinimumGP > dAchievedGP Then
                    dgvSaleOrderDetail.Rows(i).DefaultCellStyle.BackColor = MyBackColor
                Else
                    dgvSaleOrderDetail.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.White
                End If
            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")
            GoTo vExit
        End Try

vExit:
    End Sub

    ''' <summary>
    ''' Picks the "nothing to view" or "nothing to edit" message from the caption of the button that
    ''' was pressed.
    ''' </summary>
    Private Function ShowMassage(ByVal sButtonText As String)
        If sButtonText = "View Connections" Then
            mCommon.MsgBox("There are no connected/pending connection(s) to view.", MsgBoxStyle.Information, "calritro connect")
        Else
            mCommon.MsgBox("There are no connection(s) to edit.", MsgBoxStyle.Information, "calritro connect")
        End If
    End Function

    ''' <summary>
    ''' Returns True without asking when the caption is "View Connections". Otherwise it asks and
    ''' returns whether the user answered Yes.
    ''' </summary>
    Private Function ShowMassageForNonEditable(ByVal sButtonText As String) As Boolean
        If sButtonText = "View Connections" Then
            Return True
        Else
            If mCommon.MsgBox("This connection cannot be edit. Do you want to view the connection?", vbYesNo + vbQuestion, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If

        End If
    End Function

    ''' <summary>
    ''' Sets bKitFundProductwithVat from the tax rate of the first product in the first product
    ''' class whose ProducttypeID is 18. A null rate counts as 0, which means no VAT.
    ''' </summary>
    Private Sub CheckKitFundProductVat()
        Try
            Dim drsProduct() As DataRow = Nothing
            Dim drsProductClass As DataRow() = dtProductClass.Select("ProducttypeID = " & 18)
            If drsProductClass.Length > 0 Then
                drsProduct = dtProduct.Select("ProductClassID = " & drsProductClass(0).Item("ProductClassID"))
                If drsProduct.Length > 0 Then
                    Dim dVat As Decimal = IIf(IsDBNull(drsProduct(0).Item("taxrate")), 0, drsProduct(0).Item("taxrate"))
                    If dVat = 0 Then
                        bKitFundProductwithVat = False
                    Else
                        bKitFundProductwithVat = True
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbOKOnly, "calritro connect")

        End Try
    End Sub

End Class
