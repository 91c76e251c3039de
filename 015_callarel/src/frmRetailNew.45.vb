' Handles several actions of the retail sale screen: editing the sale's connections, removing the
' selected sale line, testing the selected line, opening the return screens, and sending quick
' links to a connection wizard or to product search. Methods that act on "the current line" read
' the row the grid has selected through the BindingContext CurrencyManager of dvSOD. Connection
' and search dialogs receive the form's shared DataTables (dtConnection, dtProof, dtCreditCheck
' and others), and after they close the form recomputes price editability and button states from
' what those tables now hold. Errors are rethrown to the caller rather than handled here. Option
' Compare Text makes string comparisons with = and <> in this file case-insensitive.
Option Compare Text
Imports callarel.mcommon
Imports Calritro.View.Common
Imports System.Runtime.CompilerServices
Imports calritro.Localisation
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter
Imports Calritro.View.Utility
Imports Calritro.View.Stock
Imports Calritro.View.Commission
Imports Calritro.View.Repair
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Sale
Imports Calritro.PaymentAPI
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Opens the connection editor, first showing a read-only connection viewer when every
    ''' connection qualifies for it; a non-zero iConID makes the editor start on that connection.
    ''' </summary>
    Private Sub OnEditConnectionClick(Optional ByVal iConID As Integer = 0)
        Try
            ' An empty connection table means there is nothing to edit, so the method ends without
            ' opening any dialog.
            If (Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count = 0) Then
                Exit Sub
            End If

            ' Counts only rows that are not deleted, so a table whose rows are all marked deleted
            ' skips the viewer step.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                ' VB array bounds are upper bounds, so this array has Rows.Count + 1 slots; any
                ' slot not filled below keeps the value 0.
                Dim arrConnectionIDs() As Integer = New Integer(dtConnection.Rows.Count) {}
                ' Used as both the next free index in arrConnectionIDs and the number of IDs
                ' collected so far.
                Dim registeredLeadSaleConnectID As Integer = 0
                If (Not dtSaleOrder Is Nothing) Then
                    If dtSaleOrder.Rows.Count > 0 Then
                        ' On a completed sale order every connection is collected; in every other
                        ' case (order not complete, no order rows, or no order table) only
                        ' connections whose ConnectionStatusID is neither 1 nor 2 are collected.
                        If (dtSaleOrder.Rows(0)("SaleOrderStatusID") = CInt(SaleOrderStatus.Complete)) Then
                            For Each drConnection As DataRow In dtConnection.Rows
                                arrConnectionIDs.SetValue(drConnection("ConnectionID"), registeredLeadSaleConnectID)
                                registeredLeadSaleConnectID += 1
                            Next
                        Else
                            Dim rows() = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                            For Each dr As DataRow In rows
                                arrConnectionIDs.SetValue(dr("ConnectionID"), registeredLeadSaleConnectID)
                                registeredLeadSaleConnectID += 1
                            Next
                        End If
                    Else
                        Dim rows() = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                        For Each dr As DataRow In rows
                            arrConnectionIDs.SetValue(dr("ConnectionID"), registeredLeadSaleConnectID)
                            registeredLeadSaleConnectID += 1
                        Next
                    End If
                Else
                    Dim rows() = dtConnection.Select("ConnectionStatusID not in (1,2) ")
                    For Each dr As DataRow In rows
                        arrConnectionIDs.SetValue(dr("ConnectionID"), registeredLeadSaleConnectID)
                        registeredLeadSaleConnectID += 1
                    Next
                End If
                ' The viewer is shown only when every row was collected. Example: three
                ' connections, one with status 1, gives 2 collected against 3 rows, so the viewer
                ' is skipped and the editor opens directly.
                If (registeredLeadSaleConnectID = dtConnection.Rows.Count) Then
                    Dim frmConnectionView As New frmConnectionView()
                    frmConnectionView.CalritroOwner = Me
                    frmConnectionView.ConnectionIDs = arrConnectionIDs
                    ' Closing the viewer with anything other than OK ends the whole action, so the
                    ' editor is not opened.
                    If frmConnectionView.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frmConnectionView.Dispose()
                        Exit Sub
                    End If
                    frmConnectionView.Dispose()
                End If
            End If

            Dim frmConnect As frmSaleConnections
            ' With a connection ID the editor opens on that connection; without one it gets 0 and
            ' is told the sale order ID instead.
            If (iConID <> 0) Then
                frmConnect = New frmSaleConnections(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, drSaleCustomer, False, dtCreditCheck, dsCustomerDetail, iConID, mbLayawaySaleOrder)
            Else
                frmConnect = New frmSaleConnections(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, drSaleCustomer, False, dtCreditCheck, dsCustomerDetail, 0, mbLayawaySaleOrder)
                frmConnect.SaleOrderID = iSaleOrderID
            End If
            ' Tariff and option details from an earlier credit check are passed only when such a
            ' dataset exists.
            If Not dsCreditCheckDetails Is Nothing Then
                frmConnect.TariffAndOption = dsCreditCheckDetails
            End If
            frmConnect.MVNO_NETWORK_ID = MVNO_NETWORK_ID
            frmConnect.MVNO_EBUSINESS_PROCESS_ID = MVNO_EBUSINESS_PROCESS_ID
            frmConnect.CalritroOwner = Me

            frmConnect.StartPosition = FormStartPosition.CenterParent
            frmConnect.ShowDialog()
            ' Price editability is refreshed after editing unless the form is showing an existing
            ' sale order.
            If mbDisplaySaleOrder = False Then
                SetSalePriceEditable()
            End If
            frmConnect.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected sale line, either after a Yes/No prompt or directly when
    ''' bDeleteWithoutConfirmation is True, then rebuilds totals, discounts and control states for
    ''' the remaining lines.
    ''' </summary>
    Private Sub RemoveSaleOrderDetail(Optional ByVal bDeleteWithoutConfirmation As Boolean = False)
        ' The current row is read before the Try block, so failures here reach the caller
        ' directly.
        Dim cm As CurrencyManager = DirectCast(BindingContext.Item(dvSOD), CurrencyManager)
        Dim drv As DataRowView = DirectCast(cm.Current, DataRowView)
        Dim lint_ProductID As Integer = CInt(drv("ProductID"))
        Dim result As DialogResult
        Try


            If bDeleteWithoutConfirmation = True Then
                result = DialogResult.Yes
            Else
                result = mCommon.MsgBox("Are you sure you want to remove this item.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
            End If

            ' Declining the prompt puts the line's quantity and the quantity box back to iQty,
            ' leaving the line in place.
            If result = DialogResult.No Then
                drv("Quantity") = iQty
                txtEditQty.Text = iQty
                Exit Sub
            End If
            ' The unprompted path goes through RemoveMultipleItems and the prompted path through
            ' RemoveItem; both are keyed by the line's ProductID.
            If bDeleteWithoutConfirmation = True Then

                RemoveMultipleItems(lint_ProductID)

            Else
                RemoveItem(lint_ProductID)


            End If

            ' These run after the row is removed, so totals, GP and average cost are worked out
            ' from the lines that remain.
            ResetEditProductAll()
            ETopupVoucherCheckBox()
            CalculateTotal()
            CalculateGP()

            InitializeAverageCost()

            ' Both branches disable the same edit controls; only when no lines remain are the main
            ' action buttons turned off as well.
            If dvSOD.Count > 0 Then
                txtEditQty.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
            Else
                txtEditQty.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
                ChangeButtonState(False, False, False, False)
            End If
            ' Checkbox options are cleared only once the sale has no detail rows at all.
            If dtSaleOrderDetail.Rows.Count = 0 Then
                ClearCheckBoxes()
            End If
            ' -1 means no row counts as previously selected after the removal.
            iPrevSelectedRow = -1
            ' A non-zero kit fund discount is spread again over the remaining lines so it no
            ' longer sits on the removed one.
            If dDecKitFundDiscountAmount <> 0 Then
                AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
            End If

            ' Voucher printing is unchecked and hidden when vouchers are not allowed or when any
            ' remaining line has ProductTypeID 20.
            Dim rows = dtSaleOrderDetail.Select("ProductTypeID=20")
            If IsVoucherMeAllowed = False OrElse rows.Length > 0 Then
                chkboxVoucherPrint.Checked = False
                chkboxVoucherPrint.Visible = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the selected line's bBuyback is true; DBNull counts as False. When
    ''' dvSOD is Nothing or its table has no rows, the function reaches its end and returns the
    ''' default False.
    ''' </summary>
    Private Function IsBuyBackProduct() As Boolean
        Try
            If Not dvSOD Is Nothing AndAlso dvSOD.Table.Rows.Count > 0 Then
                Dim cm As CurrencyManager = DirectCast(BindingContext.Item(dvSOD), CurrencyManager)
                Dim drv As DataRowView = DirectCast(cm.Current, DataRowView)
                If CBool(IIf(IsDBNull(drv("bBuyback")), False, drv("bBuyback"))) = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns True when the selected line's ProductTypeID is Tariff or SimCard, and False for
    ''' other types and when there is no current row.
    ''' </summary>
    Private Function IsTariffOrUpgradeBand() As Boolean
        Dim ret As Boolean = False
        Try
            Dim cm As CurrencyManager = DirectCast(BindingContext.Item(dvSOD), CurrencyManager)
            Dim drv As DataRowView = DirectCast(cm.Current, DataRowView)
            If Not drv Is Nothing Then
                Dim productTypeID As Integer = 0
                ' DBNull or a non-numeric value leaves productTypeID at 0, which falls into Case
                ' Else and yields False.
                Integer.TryParse(IIf(IsDBNull(drv("ProductTypeID")), String.Empty, drv("ProductTypeID").ToString.Trim()), productTypeID)
                Select Case productTypeID
                    Case ProductType.Tariff, ProductType.SimCard
                        ret = True
                    Case Else
                        ret = False
                End Select
                If ret = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Strips the session currency symbol and parses what is left as a Decimal; text that does not
    ''' parse returns 0. Example with "$" as the symbol: "$12.50" becomes "12.50", which gives 12.5.
    ''' </summary>
    Private Function RemoveCurrencySymbol(ByVal strValue As String) As Decimal
        Dim ret As Decimal = 0
        Try
            If strValue.Contains(cSession.CurrencySymbol) Then
                strValue = strValue.Replace(cSession.CurrencySymbol, String.Empty)
            End If
            Decimal.TryParse(strValue, ret)
        Catch ex As Exception
            Throw ex
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Shows and enables the cost panel only when the chosen sales person holds the cost edit
    ''' right; with no sales person chosen (iSalePersonID = 0) the logged-in employee is checked
    ''' instead.
    ''' </summary>
    Private Sub ShowHideAverageCostPanel()
        Try

            Dim boolCostVisible As Boolean = frmUserRightsValidate.VerifyUserRight(enumObjects.Cost, enumUserRights.Edit_250, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), False)
            ngrCost.Visible = boolCostVisible
            ngrCost.Enabled = boolCostVisible

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Opens a sale return screen. System setting 67 picks the consumer return form when its value
    ''' is "TRUE", and the standard return form when the setting is missing or has any other value.
    ''' </summary>
    Private Sub OnSaleReturnLinkClicked()
        Try
            ' Popup auto-hide stays blocked while dialogs are open; the Finally block releases it
            ' on every exit, including the early Exit Sub paths.
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            ' A return is refused while the current sale has any lines, since returns must start
            ' from an empty sale.
            If Not dvSOD Is Nothing AndAlso dvSOD.Count > 0 Then
                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Use New Sale for Return!", String.Empty), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim drSettings As DataRow
            Dim bValue As Boolean
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67").Length > 0 Then
                drSettings = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67")(0)
                bValue = Not IsDBNull(drSettings("Value")) AndAlso CStr(drSettings("Value")).Trim.ToUpper = "TRUE"
            End If
            If bValue Then
                ' No return form opens while a sales data refresh is still running.
                If cSession.bRefreshDataAfterSaleInProgress = True Then
                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                ' If the consumer return form is already open nothing happens; if the channel
                ' return form is open it is restored and brought to the front instead of opening a
                ' new form.
                If FormLoaded("frmConsumerReturn") = True Then
                    Exit Sub
                ElseIf (System.Windows.Forms.Application.OpenForms.Count > 0 AndAlso Not IsNothing(System.Windows.Forms.Application.OpenForms("frmSaleReturnForChannel"))) Then
                    System.Windows.Forms.Application.OpenForms("frmSaleReturnForChannel").WindowState = FormWindowState.Normal
                    System.Windows.Forms.Application.OpenForms("frmSaleReturnForChannel").BringToFront()
                    Exit Sub
                End If
                ' A default location must exist before either return form can open.
                If Not IsDefaultLocationExist() Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If
                Dim frmSaleReturn As New frmConsumerReturn(True)
                frmSaleReturn.CalritroOwner = Me
                frmSaleReturn.StartPosition = FormStartPosition.CenterScreen
                frmSaleReturn.ShowDialog()
                frmSaleReturn.Dispose()

            Else
                If cSession.bRefreshDataAfterSaleInProgress = True Then
                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                If FormLoaded("frmSaleReturn") = True Then
                    Exit Sub
                ElseIf Not IsDefaultLocationExist() Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If
                Dim frmSaleReturn As New frmSaleReturn
                frmSaleReturn.CalritroOwner = Me
                ' Limits the standard return form to sales that can still be returned.
                frmSaleReturn.bReturnableSalesOnly = True
                frmSaleReturn.StartPosition = FormStartPosition.CenterScreen
                frmSaleReturn.ShowDialog()
                frmSaleReturn.Dispose()
            End If


        Catch ex As Exception
            Throw ex
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches a quick link by type: connection links go to the connection wizard path with no
    ''' preset products, product search links go to product search, and links of any other type or
    ''' with ObjectID 0 or below do nothing.
    ''' </summary>
    Private Sub DirectQuickLink(ByVal quickLink As QuickLink)
        Try
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            If Not quickLink Is Nothing AndAlso quickLink.ObjectID > 0 Then
                Select Case quickLink.QuicklinkTypeID
                    Case QuickLinkType.Connection
                        DirectConnectionQuickLink(quickLink, Nothing)
                    Case QuickLinkType.ProductSearch
                        DirectProductSearchQuickLink(quickLink)
                    Case Else
                        Exit Sub
                End Select
            End If

        Catch ex As Exception
            Throw ex
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the connection wizard that matches the quick link's network and sales channel, then
    ''' stores the returned tariff and credit class for the sale and refreshes control states.
    ''' </summary>
    Private Sub DirectConnectionQuickLink(ByVal quickLink As QuickLink, Optional ByVal iProductIDs() As Integer = Nothing)
        Try
            Dim iServiceProviderID As Integer
            Dim iNetworkID As Integer
            Dim iConnWizardID As Integer
            Dim iNetworkSalesChannelID As Integer
            If Not quickLink Is Nothing AndAlso quickLink.ObjectID > 0 AndAlso Not quickLink.QuickLinkParametersList Is Nothing AndAlso quickLink.QuickLinkParametersList.Length > 0 Then
                Dim quickLinkParams As List(Of QuickLinkParameter) = quickLink.QuickLinkParametersList.ToList()

                Dim param As QuickLinkParameter = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.Service_Provider_ID)
                ' A missing parameter or an empty value gives 0; a non-numeric value makes
                ' Integer.Parse throw, and that error is rethrown. The same rule applies to the
                ' three reads below.
                iServiceProviderID = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                param = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.Service_Sub_Type_ID)
                iNetworkID = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                param = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.Connection_Wizard_ID)
                iConnWizardID = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                param = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.Network_Sales_ChannelID)
                iNetworkSalesChannelID = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                ' Wizard choice: EE_NETWORK_ID on sales channel 1 gets the EE wizard, network 5 on
                ' channel 1 gets the T-Mobile wizard, and every other combination gets the general
                ' wizard.
                If iNetworkID = EE_NETWORK_ID AndAlso iNetworkSalesChannelID = 1 Then
                    Dim frmEELinkUp As frmSaleConnectionWizardEE = New frmSaleConnectionWizardEE(iNetworkID, iServiceProviderID, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, iConnWizardID, False, dtCreditCheck, True, drSaleCustomer)
                    frmEELinkUp.CalritroOwner = Me
                    frmEELinkUp.tConnectionType = CType(iServiceProviderID, mCommon.ConnectionTypes)
                    frmEELinkUp.AllowViewProofs = bAllowViewProofs
                    If Not iProductIDs Is Nothing Then
                        ' ProductIDs is a property with parameters; preset product IDs are passed
                        ' only when the caller supplied them.
                        frmEELinkUp.ProductIDs(Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, 0, False, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne) = iProductIDs
                    End If

                    frmEELinkUp.StartPosition = FormStartPosition.CenterScreen
                    frmEELinkUp.ShowDialog()
                    ' Tariff, option and credit class are copied back after the dialog closes,
                    ' whatever result it returned.
                    Me.TariffAndOption = frmEELinkUp.TariffAndOption
                    Me.CreditClass = frmEELinkUp.CreditClass
                    frmEELinkUp.Dispose()
                ElseIf (iNetworkID = 5 AndAlso iNetworkSalesChannelID = 1) Then
                    Dim frmVFLinkWizard As frmSaleConnectionWizardTMobile = New frmSaleConnectionWizardTMobile(iNetworkID, iServiceProviderID, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, iConnWizardID, False, dtCreditCheck, True, drSaleCustomer)
                    frmVFLinkWizard.CalritroOwner = Me
                    frmVFLinkWizard.tConnectionType = CType(iServiceProviderID, mCommon.ConnectionTypes)
                    frmVFLinkWizard.AllowViewProofs = bAllowViewProofs
                    If Not iProductIDs Is Nothing Then
                        frmVFLinkWizard.ProductIDs(Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, 0, False, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne) = iProductIDs
                    End If

                    frmVFLinkWizard.StartPosition = FormStartPosition.CenterScreen
                    frmVFLinkWizard.ShowDialog()
                    Me.TariffAndOption = frmVFLinkWizard.TariffAndOption
                    Me.CreditClass = frmVFLinkWizard.CreditClass
                    frmVFLinkWizard.Dispose()
                Else
                    Dim frmNewLinkWizard As frmSaleConectionWizardNEW
                    frmNewLinkWizard = New frmSaleConectionWizardNEW(iNetworkID, iServiceProviderID, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, iConnWizardID, False, dtCreditCheck, True, drSaleCustomer)
                    frmNewLinkWizard.CalritroOwner = Me
                    frmNewLinkWizard.AllowViewProofs = bAllowViewProofs
                    If Not iProductIDs Is Nothing Then
                        ' The general wizard's ProductIDs property takes one more argument than
                        ' the other two wizards'.
                        frmNewLinkWizard.ProductIDs(Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, 0, False, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, Nothing) = iProductIDs
                    End If

                    ' Only the general wizard receives the fulfilment site.
                    frmNewLinkWizard.iFullFillmentSiteID = iFullfilmentSiteID
                    frmNewLinkWizard.StartPosition = FormStartPosition.CenterScreen
                    frmNewLinkWizard.ShowDialog()
                    Me.TariffAndOption = frmNewLinkWizard.TariffAndOption

                    Me.CreditClass = frmNewLinkWizard.CreditClass
                    frmNewLinkWizard.Dispose()
                End If

                ' When bShwConnectionWizard is 1, the connection wizard screen is shown again
                ' using prices and IDs held on the form; isFromGrids picks which overload and
                ' argument set is used.
                If bShwConnectionWizard = 1 And isFromGrids = False Then
                    ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, False)
                ElseIf bShwConnectionWizard = 1 And isFromGrids = True Then
                    ShowConnectionWizardScreen(True, iConnDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, dTariffNonStaffCommission, iSelectedProductIDss, dHandsetCommission, dHandsetPrice, iTrackableItemIDss, Nothing, False, Nothing)
                End If

                ' The wizard's results become the form's credit check dataset and credit class,
                ' which the dictionary step below uses.
                Me.dsCreditCheckDetails = Me.TariffAndOption

                Me.strCreditClass = Me.CreditClass

                Dim iMCTariffProductId As Integer
                Dim iNonMCTariffProductId As Integer
                If Not dtConnection Is Nothing And Not dsCreditCheckDetails Is Nothing Then
                    If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                        ' Counts the connections belonging to the mobile connection process and to
                        ' the EE process, so the last match of each can be found by index count -
                        ' 1.
                        iMCTariffProductId = dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcess.MobileConnection).Length
                        iNonMCTariffProductId = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                        If iMCTariffProductId > 0 Then
                            ' The last matching connection (for example index 2 of three matches)
                            ' gets the credit check dataset; any existing entry is removed first
                            ' because Dictionary.Add throws on a duplicate key.
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcess.MobileConnection)(iMCTariffProductId - 1).Item("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcess.MobileConnection)(iMCTariffProductId - 1).Item("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcess.MobileConnection)(iMCTariffProductId - 1).Item("ConnectionID"), dsCreditCheckDetails)
                        End If
                        ' Same replace-then-add step for the last connection of the EE business
                        ' process.
                        If iNonMCTariffProductId > 0 Then
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNonMCTariffProductId - 1).Item("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNonMCTariffProductId - 1).Item("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNonMCTariffProductId - 1).Item("ConnectionID"), dsCreditCheckDetails)
                        End If
                    End If
                End If

                ' Buttons are enabled only when the sale has lines; price editability is refreshed
                ' in either case.
                If dvSOD.Count > 0 Then
                    ChangeButtonState(True, True, True, True)
                End If
                SetSalePriceEditable()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Opens product search already filtered by the quick link's category and department. The
    ''' caller checks that quickLink is not Nothing.
    ''' </summary>
    Private Sub DirectProductSearchQuickLink(ByVal quickLink As QuickLink)
        Try
            If quickLink.ObjectID > 0 AndAlso Not quickLink.QuickLinkParametersList Is Nothing AndAlso quickLink.QuickLinkParametersList.Length > 0 Then
                Dim quickLinkParams As List(Of QuickLinkParameter) = quickLink.QuickLinkParametersList.ToList()

                Dim param As QuickLinkParameter = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.ProductCategory_ID)
                ' A missing category or department parameter gives 0; a non-numeric value throws
                ' and is rethrown.
                Dim iProductCategoryID As Integer = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                param = quickLinkParams.Find(Function(x) x.QuicklinkParameterID = QuickLinkParameterType.ProductDepartment_ID)
                Dim iProductDepartmentID As Integer = If(IsNullOrEmpty(param), 0, (If(IsNullOrEmpty(param.Value), 0, Integer.Parse(param.Value))))

                Dim frmProductSearch As New frmProductSearch(dtTrackableItem, dtProductClassTracking, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, dtCreditCheck, drSaleCustomer)
                frmProductSearch.CalritroOwner = Me
                frmProductSearch.StartPosition = FormStartPosition.CenterScreen
                ' The search is loaded, switched to advanced mode, given its filters and run
                ' before ShowDialog, so the dialog opens with results already listed.
                frmProductSearch.OnLoad(False)
                frmProductSearch.AdvancedClicked()
                frmProductSearch.ProductCategoryID = iProductCategoryID
                frmProductSearch.ProductDepartmentID = iProductDepartmentID
                frmProductSearch.OnSearch()
                'Do not reload the products when coming back from connection
                frmProductSearch.bStopReloadWhenFromRetailQuickLink = True

                frmProductSearch.ShowDialog()
                ' After the search closes, buttons and the invoice checkbox are updated only when
                ' the sale now has lines.
                If dvSOD.Count > 0 Then
                    ChangeButtonState(True, True, True, True)
                    InvoiceCheckBox()
                End If
                frmProductSearch.Dispose()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Returns whether the chosen sales person, or the logged-in employee when none is chosen,
    ''' holds the product price edit right.
    ''' </summary>
    Private Function HasProductPriceEditRights() As Boolean
        Try
            If frmUserRightsValidate.VerifyUserRight(enumObjects.ProductPriceEditing, enumUserRights.Edit_250, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), False) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same check as HasProductPriceEditRights, but for the voucher product price edit right.
    ''' </summary>
    Private Function HasVoucherProductPriceEditRights() As Boolean
        Try
            If frmUserRightsValidate.VerifyUserRight(enumObjects.VoucherProductPriceEditing, enumUserRights.Edit_250, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), False) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
