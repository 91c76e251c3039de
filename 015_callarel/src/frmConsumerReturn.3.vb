' Drives a consumer return screen: the mode property resets or unlocks the shared datasets,
' buttons and search fields, and the load handler reads system settings before choosing a starting
' mode. That choice calls PopulateReturnOrder, so the grids are rebuilt each time. The Return
' button opens frmConsumerReturnOptions against the same dsReturnOrder and original invoice and
' sale order datasets, for one grid line or for every line flagged bSelect=1, then refreshes the
' grids. With Option Compare Text, = and <> between strings in this file ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConsumerReturn
    Inherits frmBase


    ''' <summary>
    ''' Setting the mode stores it first and then reconfigures the screen. Each case ends by calling
    ''' PopulateReturnOrder and setting New, Open, Save, Cancel, History and Continue to RO
    ''' together, so a mode fully decides which of those six buttons are available.
    ''' </summary>
    Private Property eMode() As enumMode
        Get
            Return meMode
        End Get
        Set(ByVal Value As enumMode)
            Try
                meMode = Value
                Select Case Value
                    Case enumMode.Start
                        ' Each dataset is cleared and then committed, so Start begins with no rows
                        ' and nothing left marked as changed.
                        dsReturnOrder.Clear()
                        dsReturnOrder.AcceptChanges()
                        dsOriginalInvoice.Clear()
                        dsOriginalInvoice.AcceptChanges()
                        dsOriginalSaleOrder.Clear()
                        dsOriginalSaleOrder.AcceptChanges()

                        ClearControls()
                        EnableControls(False)
                        ' Passing None to EnableStatusTypeButtons puts the status-type buttons
                        ' into their None setting before any return exists.
                        EnableStatusTypeButtons(enumReturnReportingMode.None)
                        PopulateReturnOrder()
                        lblCompleteStatus.Text = ""

                        btnNew.Enabled = True
                        btnOpen.Enabled = True
                        btnSave.Enabled = False
                        btnCancel.Enabled = False
                        btnHistory.Enabled = False
                        btnStatusContinueToRO.Enabled = False

                    Case enumMode.Add
                        ' Only a retail return discards dsReturnOrder and starts a fresh
                        ' dsTrackableItemUpdate. Otherwise the rows already loaded stay in place
                        ' when CreateNewReturnHeader runs.
                        If bRetailReturn = True Then
                            dsReturnOrder.Clear()
                            dsTrackableItemUpdate = New DataSet
                        End If
                        CreateNewReturnHeader()
                        EnableControls(True)
                        PopulateReturnOrder()

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnHistory.Enabled = False
                        btnStatusContinueToRO.Enabled = True

                    ' Edit unlocks the fields but turns off both invoice and barcode searches, so
                    ' an open return cannot be moved to another invoice.
                    Case enumMode.Edit
                        EnableControls(True)
                        PopulateReturnOrder()

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnHistory.Enabled = True
                        btnStatusContinueToRO.Enabled = True
                        txtSearchInvoiceRef.Enabled = False
                        btnSearch1.Enabled = False
                        txtSearchBarcode.Enabled = False
                        btnSearch2.Enabled = False

                    ' View keeps the fields locked and Save off. Cancel and History stay usable.
                    Case enumMode.View
                        EnableControls(False)
                        PopulateReturnOrder()

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = True
                        btnHistory.Enabled = True
                        btnStatusContinueToRO.Enabled = True

                End Select

            Catch ex As Exception
                ' Any failure while switching modes goes back to whoever set eMode. The load
                ' handler shows such errors in its message box.
                Throw ex
            End Try
        End Set

    End Property


#Region " Public Properties "

    ''' <summary>
    ''' Assigning a reference fills the invoice search box. The invoice search runs only when the
    ''' resulting text is non-empty.
    ''' </summary>
    Public Property InvoiceReferenceFromSaleSearch() As Object
        Set(ByVal value As Object)
            txtSearchInvoiceRef.Text = value
            If txtSearchInvoiceRef.Text.Length > 0 Then
                Search1Invoice()
            End If

        End Set
        Get

        End Get
    End Property


    ''' <summary>
    ''' The new ID is stored only when SetOrderStatusType returns True. A rejected value leaves the
    ''' previous ID in place.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return miOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) Then
                miOrderStatusTypeID = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The row is only stored here for later use by the form.
    ''' </summary>
    Public WriteOnly Property OpenedReturnOrder() As DataRow
        Set(ByVal Value As DataRow)
            mdrLastOpenedReturnOrder = Value
        End Set
    End Property

#End Region

#Region " Public Property ConnectionIDs() As Integer() "

    ''' <summary>
    ''' The previous and next buttons are enabled only when more than one connection ID is supplied.
    ''' One ID turns them off.
    ''' </summary>
    Public Property ConnectionIDs() As Integer()
        Get
            Return iConnectionIDs
        End Get
        Set(ByVal Value() As Integer)
            iConnectionIDs = Value
            If iConnectionIDs.Length > 1 Then
                btnNavigatePrevious.Enabled = True
                btnNavigateNext.Enabled = True
            Else
                btnNavigatePrevious.Enabled = False
                btnNavigateNext.Enabled = False
            End If

        End Set
    End Property

#End Region


#Region " Public Property strSelectedInvoiceReference() As string() "

    ''' <summary>
    ''' This uses the same rule and the same navigation buttons as ConnectionIDs. Whichever of the
    ''' two properties is set last decides whether navigation is enabled.
    ''' </summary>
    Public Property strSelectedInvoiceReference() As String()
        Get
            Return strInvoiceRerenceIDs
        End Get
        Set(ByVal Value() As String)
            strInvoiceRerenceIDs = Value
            If strInvoiceRerenceIDs.Length > 1 Then
                btnNavigatePrevious.Enabled = True
                btnNavigateNext.Enabled = True
            Else
                btnNavigatePrevious.Enabled = False
                btnNavigateNext.Enabled = False
            End If
        End Set
    End Property

#End Region

    Public Property IsMultipleReturn() As Boolean
        Get
            Return bMultipleReturn
        End Get
        Set(ByVal Value As Boolean)
            bMultipleReturn = Value
        End Set
    End Property

    ''' <summary>
    ''' Settings are read before LoadReturnOrder so the flags are ready for the mode change, which
    ''' refreshes the grids.
    ''' </summary>
    Private Sub frmConsumerReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load the return order
        Try
            ' The form is always given a fixed 900 by 682 size when it loads.
            Me.Size = New Size(900, 682)
            Me.Text = Calritro.View.Common.mCommon.TranslateText("consumer return", "")
            ' Setting 67 turns bShowRetailReturn on only when its value, trimmed, is TRUE in any
            ' case. A null value turns it off, and a missing row leaves the flag as it was.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67").Length > 0 Then
                Dim drSystemSetting As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67")(0)
                bShowRetailReturn = If(IsDBNull(drSystemSetting("Value")) OrElse CStr(drSystemSetting("Value")).Trim.ToUpper <> "TRUE", False, True)
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=75").Length > 0 Then
                ' IIf evaluates both arguments. A null value gives False, and any other value is
                ' converted to Boolean on assignment. Setting 1024 below follows the same pattern.
                bUseCustomerRecivedDate = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=75")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=75")(0)("Value"))
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024").Length > 0 Then
                bUseCombinationCommissionsforCorporateConnections = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1024")(0)("Value"))
            End If

            ' A load raised with no sender passes True to LoadReturnOrder. If loading fails, the
            ' form closes before lookups or mode are set.
            If LoadReturnOrder(IIf(sender Is Nothing, True, False)) = False Then
                Me.Close()
                Exit Sub
            End If
            PopulateLookups(True)

            ' AddNew starts in Add mode. Open looks at the status of the first tblSaleOrder row: a
            ' status equal to the Cancelled entry of lstReturnStatusType opens in View, and any
            ' other status opens in Edit. Every other initiation type starts in Start.
            Select Case meInitiationType
                Case enumInitiationType.AddNew
                    eMode = enumMode.Add
                Case enumInitiationType.Open
                    Select Case CInt(dsReturnOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID"))
                        Case lstReturnStatusType("Cancelled")
                            eMode = enumMode.View
                        Case Else
                            eMode = enumMode.Edit
                    End Select
                Case Else
                    eMode = enumMode.Start
            End Select
            ShowHideDisplayAllReturnAll()

            ' Setting 1082 holds an EBusinessProcessID. When it is above zero, voucher sending is
            ' allowed only if that process row has both a non-empty password and a non-empty send
            ' address. Otherwise IsVoucherMeAllowed is left as it was.
            Dim Value = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082")(0)("Value")
            If Value > 0 Then
                Dim EBusinessProcessTable As DataTable = cSession.EBusinessProcessList.Tables("tblEbusinessProcess")
                Dim Password As String = EBusinessProcessTable.Select("EBusinessProcessID=" + Value)(0).Item("Password")
                Dim Address As String = EBusinessProcessTable.Select("EBusinessProcessID=" + Value)(0).Item("AddressToSend")
                If Password.Length > 0 AndAlso Address.Length > 0 Then
                    IsVoucherMeAllowed = True
                End If

            End If

        Catch ex As Exception
            ' Any failure during load is shown to the user here and is not rethrown.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub


    ''' <summary>
    ''' Either returns the item selected in the grid, or, when invoice lines are ticked, returns
    ''' each ticked line in turn, reusing the first dialog's choices.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        'if nothing is selected, exit from procedure
        Try
            ' With an empty primary grid there is nothing to return. This exit happens before the
            ' Finally block's reset, which still runs.
            If dgvPrimary.RowCount <= 0 Then
                Exit Sub
            End If
            Dim value As Object
            Dim isConsignment = False
            Dim oOriginalcalritroConnectvalue As DataSet = cSession.ChannelList
            Dim rChannel As DataRow()

            ' The channel comes from the first original invoice row. A channel flagged
            ' bRaiseInvoiceOnConnectedDate=1 counts as consignment, and validateConnectedItem must
            ' pass before anything is returned.
            Dim intSaleChannelId As Integer = CInt(dtOriginalInvoice.Rows(0)("ChannelID"))
            value = oOriginalcalritroConnectvalue.Tables("tblChannel").Select("bRaiseInvoiceOnConnectedDate=1 and ChannelID=" & intSaleChannelId)
            If value.Length > 0 Then
                isConsignment = True
            Else
                isConsignment = False
            End If

            If isConsignment = True Then
                If Not validateConnectedItem() Then
                    Return
                End If
            End If
            ' The tax rule comes from the sale channel and defaults to 2 when the channel's value
            ' is null. If the channel is not found, the earlier TaxRuleID stays.
            rChannel = oOriginalcalritroConnectvalue.Tables("tblChannel").Select("ChannelID = " & intSaleChannelId)
            If rChannel.Length > 0 Then
                TaxRuleID = IIf(IsDBNull(rChannel(0)("TaxRuleID")), 2, rChannel(0)("TaxRuleID"))
            End If
            dgvPrimary.Update()
            Dim bMultipleInvoice As Boolean = False
            ' bMultipleInvoice is True only when two or more lines are ticked, and it is passed
            ' into each options dialog.
            If dtOriginalInvoice.Select("bSelect=1").Length > 1 Then
                bMultipleInvoice = True
            End If
            ' With no ticked lines, the current grid selection is returned as a single item.
            If Not dtOriginalInvoice Is Nothing AndAlso dtOriginalInvoice.Select("bSelect=1").Length = 0 Then
                IsMultipleReturn = False


                Dim drSelected As DataRow = GetSelectedProduct(Me.BindingContext, dgvPrimary)

                If isConsignment = True Then
                    'check connected item
                    If Not validateConnectedItemSub(drSelected) Then
                        Return
                    End If
                End If

                If IsNothing(drSelected) Then
                    Exit Sub
                End If
                Dim iLineID As Integer = drSelected("LineID")
                Dim iSaleOrderDetailID As Integer = drSelected("SaleOrderDetailID")
                ' A null TrackableItemID is passed to the dialog as 0.
                Dim intTrackableItemID As Integer = IIf(IsDBNull(drSelected("TrackableItemID")), 0, drSelected("TrackableItemID"))
                Dim strProductName As String = drSelected("ProductName").ToString
                Dim iReturnCount As Integer = 0

                'check for connection fail
                If Not IsDBNull(drSelected("ConnectionID")) Then
                    ' When the connection definition check fails and the secondary grid already
                    ' holds an exchange line for the same connection, the item is treated as
                    ' mandatory and the return is refused. The isnull wrapper makes a null
                    ' ExchangeOrderDetailID count as 0.
                    If ConnectionDefinitionnCheckFailed(drSelected("ConnectionID"), drSelected("productID"), True) Then
                        Dim drs As DataRow() = DirectCast(dgvSecondary.DataSource, DataView).Table.Select("isnull(ExchangeOrderDetailID,0) <> 0 and ConnectionID = " & drSelected("ConnectionID"))
                        If drs.Length > 0 Then
                            Dim strError As String = ""
                            strError = "Item '" & strProductName & "' is mandatory for this connection, cannot be returned."
                            mCommon.MsgBox(strError, MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    End If
                End If
                ' When CheckForReturnedItem reports the line as already handled, no dialog opens.
                If CheckForReturnedItem(iLineID, iReturnCount, strProductName) Then Exit Sub
                ' The dialog receives this form's datasets and tables directly, which is why the
                ' grids are repopulated once it closes.
                Dim f As New frmConsumerReturnOptions(iLineID, iSaleOrderDetailID, intTrackableItemID, iReturnCount, True, dsReturnOrder, dsLookups, dsOriginalInvoice, dsOriginalSaleOrder, dtTrackableItem, dtInventory, 1, Nothing, dtInventoryContainer, bMultipleInvoice, 0)
                f.CalritroOwner = Me
                f.StartPosition = FormStartPosition.CenterScreen
                f.bFromRetailReturn = bRetailReturn
                If Not dtOriginalSaleOrder Is Nothing Then
                    If dtOriginalSaleOrder.Rows.Count > 0 Then
                        ' ExcludeVat follows bWithoutVat of the first original sale order row and
                        ' is False when that value is null.
                        f.ExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
                    End If
                End If

                ' TaxRuleID is set through the class name rather than the instance, so every later
                ' options dialog sees the same value.
                frmConsumerReturnOptions.TaxRuleID = TaxRuleID
                f.ShowDialog()
                f.Dispose()
                ' After the dialog closes, the grids are rebuilt and the same line is selected
                ' again so the user keeps their place.
                PopulateReturnOrder()
                SetSelectedProduct(iLineID, Me.BindingContext, dgvPrimary)

            Else

                If Not dtOriginalInvoice Is Nothing AndAlso dtOriginalInvoice.Select("bSelect=1").Length > 0 Then
                    IsMultipleReturn = True
                    Dim drs = dtOriginalInvoice.Select("bSelect=1")
                    If drs Is Nothing OrElse drs.Length = 0 Then
                        Exit Sub
                    End If
                    Dim iMultipleRestockCarrierPartnerID As Integer = 0
                    Dim iMultipleReturnDestinationID As Integer
                    Dim iMultipleBinLocationID As Integer = 0
                    Dim iMultipleBulkAreaID As Integer = 0
                    Dim HUServiceReturnReasonID As Integer = 0
                    Dim HUServiceUserComment As String = ""
                    Dim iSerialBatchNumber As String = ""
                    Dim decRestockingFee As Decimal
                    Dim bFirstSelectedItem As Boolean = True

                    ' Each ticked line is checked for mandatory connection items in turn. The
                    ' first refusal stops the whole loop, leaving earlier lines already returned.
                    For Each selectedItem As DataRow In drs
                        Dim iMultipleLineID As Integer = selectedItem("LineID")
                        Dim iMultipleSaleOrderDetailID As Integer = selectedItem("SaleOrderDetailID")
                        Dim iMultipleTrackableItemID As Integer = IIf(IsDBNull(selectedItem("TrackableItemID")), 0, selectedItem("TrackableItemID"))
                        Dim strMultipleProductName As String = selectedItem("ProductName").ToString
                        Dim iMultipleReturnCount As Integer = 0
                        If Not IsDBNull(selectedItem("ConnectionID")) Then
                            If ConnectionDefinitionnCheckFailed(selectedItem("ConnectionID"), selectedItem("productID"), True) Then
                                Dim drs1 As DataRow() = DirectCast(dgvSecondary.DataSource, DataView).Table.Select("ExchangeOrderDetailID <> 0 and ConnectionID = " & selectedItem("ConnectionID"))
                                If drs1.Length > 0 Then
                                    Dim strError As String = ""
                                    strError = "Item '" & strMultipleProductName & "' is mandatory for this connection, cannot be returned."
                                    mCommon.MsgBox(strError, MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' Lines that CheckForReturnedItem flags are skipped, and the loop moves on
                        ' to the next ticked line.
                        If CheckForReturnedItem(iMultipleLineID, iMultipleReturnCount, strMultipleProductName) = False Then

                            Dim UI As New frmConsumerReturnOptions(iMultipleLineID, iMultipleSaleOrderDetailID, iMultipleTrackableItemID, iMultipleReturnCount, True, dsReturnOrder, dsLookups, dsOriginalInvoice, dsOriginalSaleOrder, dtTrackableItem, dtInventory, 1, Nothing, dtInventoryContainer, bMultipleInvoice, 0)
                            UI.CalritroOwner = Me
                            UI.StartPosition = FormStartPosition.CenterScreen
                            UI.bFromRetailReturn = bRetailReturn
                            If Not dtOriginalSaleOrder Is Nothing Then
                                If dtOriginalSaleOrder.Rows.Count > 0 Then
                                    UI.ExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
                                End If
                            End If

                            frmConsumerReturnOptions.TaxRuleID = TaxRuleID
                            ' The dialog is shown for the first line and again whenever the last
                            ' shown dialog gave a ReturnLocationID of 0. Otherwise its answers are
                            ' replayed silently. For example, with three lines where the first
                            ' dialog returns location 5, lines two and three are returned without
                            ' a dialog. If the first line was skipped, bFirstSelectedItem is
                            ' already False, but the location is still 0, so line two still shows
                            ' the dialog.
                            If bFirstSelectedItem = True OrElse iMultipleRestockCarrierPartnerID = 0 Then
                                UI.ShowDialog()
                                iMultipleReturnDestinationID = UI.ReturnDestinationID
                                UI.iMultipleReturnItemStatusID = iMultipleReturnDestinationID
                                iMultipleRestockCarrierPartnerID = UI.ReturnLocationID
                                UI.IsMultipleReturn = IsMultipleReturn
                                iMultipleBinLocationID = UI.BinLocationID
                                iMultipleBulkAreaID = UI.BulkAreaID
                                HUServiceReturnReasonID = UI.ReturnReasonID
                                HUServiceUserComment = UI.UserComment
                                iSerialBatchNumber = UI.RANumber
                                decRestockingFee = UI.RestockingFee
                            Else
                                UI.UserComment = HUServiceUserComment
                                UI.IsMultipleReturn = IsMultipleReturn
                                UI.PopulateLookups()
                                UI.LoadInitialData()
                                ' Replayed values keep destination 1 as 1 and turn any other
                                ' destination into 0. The item status becomes 1 or 6 to match.
                                UI.ReturnDestinationID = IIf(iMultipleReturnDestinationID = 1, 1, 0)
                                UI.ReturnLocationID = iMultipleRestockCarrierPartnerID
                                UI.iMultipleReturnItemStatusID = IIf(iMultipleReturnDestinationID = 1, 1, 6)
                                UI.BinLocationID = iMultipleBinLocationID
                                UI.BulkAreaID = iMultipleBulkAreaID
                                UI.ReturnReasonID = HUServiceReturnReasonID
                                UI.RANumber = iSerialBatchNumber
                                ' The dialog's restocking fee is read into the local value only
                                ' for trackable items. For other items the value from the last
                                ' shown dialog remains.
                                If iMultipleTrackableItemID <> 0 Then
                                    decRestockingFee = UI.RestockingFee
                                End If
                                ' PopulateItem followed by ReturnItemNew performs the return using
                                ' the replayed values, without the dialog being shown.
                                UI.PopulateItem()
                                Dim OK As Boolean = UI.ReturnItemNew
                            End If
                            UI.Dispose()
                            PopulateReturnOrder()
                            SetSelectedProduct(iMultipleLineID, Me.BindingContext, dgvPrimary)
                        End If
                        bFirstSelectedItem = False
                    Next
                End If
            End If
            ' The invoice and barcode searches are locked once this point is reached, so further
            ' returns stay on the loaded invoice.
            btnSearch2.Enabled = False
            btnSearch1.Enabled = False
            txtSearchInvoiceRef.Enabled = False
            txtSearchBarcode.Enabled = False

            ' Return-all and disconnect-all are offered only while the secondary grid has lines
            ' without an exchange product. Disconnect-all stays off while return-all is ticked.
            Dim drSec = DirectCast(dgvSecondary.DataSource, DataView).Table.Select("ExchangeProductID IS NULL")

            If drSec.Count <> 0 Then
                chkReturnAll.Enabled = True
                chkDisconnectAll.Enabled = True
                chkDisconnectAll.Enabled = Not chkReturnAll.Checked
            Else
                chkReturnAll.Enabled = False
                chkDisconnectAll.Enabled = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The Finally block clears bAccessoryOnlySale on every path, including the early Exit
            ' Sub and Return paths and errors.
            bAccessoryOnlySale = False
        End Try

    End Sub


End Class
