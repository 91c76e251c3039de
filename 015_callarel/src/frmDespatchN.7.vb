' Loads the lookup data for a despatch screen and fills its controls from the sale order and
' despatch datasets. PopulateLookups(True) builds dsLookups, the status name-to-ID list and the
' courier list from session-cached lookups. PopulateLookups(False) reads dsLookups' channel table
' and fetches per-sale data: print-stage flags, trackable items and inventory. PopulateDespatch
' relies on both, since it reads the "None" status key and the sale-search table, before filling
' the sale and despatch fields and rebinding the detail grid through PopulateDespatchDetails.
' Option Compare Text makes every = and <> string comparison here case-insensitive. Each method
' catches its own errors and shows them in a message box instead of passing them on.
Option Compare Text

Imports callarel.mCommon
Imports callarel.cDBConnection
Imports System.Data
Imports callarel.BoxLoad
Imports Calritro.View.Common

Partial Public Class frmDespatchN
    Inherits frmBase

#Region "Methods - Fetch data and populate controls"
    ''' <summary>
    ''' Fills the sale header, customer labels, internal-note preview and despatch fields, then
    ''' recalculates the total and redraws the grid and status. A new despatch (no row in
    ''' tblDespatch) gets defaults; an existing one is loaded from its first row.
    ''' </summary>
    Private Sub PopulateDespatch()
        Dim dtr As DataRow
        Dim SOdtr As DataRow = Nothing
        Dim drSaleOrderCustomerInfo As System.Data.DataRow
        Dim aTextitem() As String
        Try
            'populate sale details
            If dsSaleLocal.Tables("tblSaleOrder").Rows.Count > 0 Then
                'first row held details
                SOdtr = dsSaleLocal.Tables("tblSaleOrder").Rows(0)
                'search row last held latest sale state information.
                If (dsLookups.Tables("tblSaleOrderSearch") IsNot Nothing) AndAlso (dsLookups.Tables("tblSaleOrderSearch").Rows.Count > 0) Then
                    drSaleOrderCustomerInfo = dsLookups.Tables("tblSaleOrderSearch").Rows(dsLookups.Tables("tblSaleOrderSearch").Rows.Count - 1)
                    'readonly
                    lblSaleStatus.Text = drSaleOrderCustomerInfo("OrderStatus").ToString()
                    lblChannel.Text = drSaleOrderCustomerInfo("Channel").ToString()
                    lblCustomer.Text = drSaleOrderCustomerInfo("CustomerDisplayName").ToString()
                    ' CustomerID keeps its previous value when the search row has a null customer.
                    If Not IsDBNull(drSaleOrderCustomerInfo("CustomerID")) Then CustomerID = drSaleOrderCustomerInfo("CustomerID")
                    ' IsNumeric screens out DBNull and text before CInt runs. Channel IDs 4 and 5
                    ' switch the header label; every other value shows "Customer:".
                    If IsNumeric(drSaleOrderCustomerInfo("ChannelID")) AndAlso (CInt(drSaleOrderCustomerInfo("ChannelID")) = 4 Or CInt(drSaleOrderCustomerInfo("ChannelID")) = 5) Then
                        lblCustomerHeader.Text = "Dealer:"
                    Else
                        lblCustomerHeader.Text = "Customer:"
                    End If
                    ' A null print date becomes Nothing. The field is set just before
                    ' Check_LastAccountStatementPrintDate is called.
                    LastAccountStatementPrintDate = IIf(IsDBNull(drSaleOrderCustomerInfo("LastAccountStatementPrintDate")), Nothing, drSaleOrderCustomerInfo("LastAccountStatementPrintDate"))
                    Check_LastAccountStatementPrintDate()
                End If
                'to edit
                lblSaleReference.Text = SOdtr("SaleOrderRef").ToString
                txtSaleInternalNote.Text = SOdtr("InternalNote").ToString
                txtSaleInvoiceNote.Text = SOdtr("Note").ToString
                txtSaleInstructions.Text = SOdtr("DeliveryInstruction").ToString
                txtDeliveryAddress.Text = SOdtr("DeliveryAddress").ToString

                ' The label previews only the first CRLF-separated line of the note. For "Call
                ' back\r\nLeft message", the label shows "Call back...". A single line over 50
                ' characters is cut to 50 characters plus "..." and gets a tooltip with the full
                ' note. A short single line is shown as is, with no tooltip.
                If txtSaleInternalNote.Text.Trim() <> "" Then
                    aTextitem = Split(txtSaleInternalNote.Text.Trim(), vbCrLf)

                    If aTextitem(0).Trim().Length > 50 Then
                        lblDisplayInternalNotes.Text = aTextitem(0).Trim().Substring(0, 50) + "..."
                        ToolTip1.SetToolTip(lblDisplayInternalNotes, txtSaleInternalNote.Text)
                    Else
                        If aTextitem.Length > 1 Then
                            lblDisplayInternalNotes.Text = aTextitem(0).Trim() + "..."
                        Else
                            lblDisplayInternalNotes.Text = aTextitem(0).Trim()
                        End If
                    End If

                End If

            End If

            'populate despatch details
            If dsDespatch.Tables("tblDespatch").Rows.Count = 0 Then
                'Not found
                If iFulfillmentSiteID > 0 Then
                    ' The reference is drawn from the fulfilment site when one is set; otherwise
                    ' the logged-in site is used. The other arguments come from the session.
                    lblDespatchReference.Text = oWS.GetNextReference(iFulfillmentSiteID, cSession.LogedInWorkstationID, 9, cSession.DealerCode)
                Else
                    lblDespatchReference.Text = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 9, cSession.DealerCode)
                End If
                dtpDespatchDate.Value = Date.Now
                ' This only ever disables the picker. When bEditDespatchDate is True, Enabled is
                ' left as it was.
                If Not bEditDespatchDate Then dtpDespatchDate.Enabled = bEditDespatchDate
                dtpCollectionDateTime.Value = Date.Now
                ' The collection time starts unchecked, so it holds no chosen value until the user
                ' ticks it.
                dtpCollectionDateTime.Checked = False
                ' The courier defaults to the sale order's delivery method. With no sale row or a
                ' null method, nothing is selected.
                If IsNothing(SOdtr) Then
                    cmbCourier.SelectedIndex = -1
                Else
                    If Not IsDBNull(SOdtr("DeliveryMethodID")) Then
                        cmbCourier.SelectedValue = SOdtr("DeliveryMethodID")
                    Else
                        cmbCourier.SelectedIndex = -1
                    End If
                End If
                lblEmployee.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)
                blCurrentCompletionStatus = False
                lblCompleteStatus.Text = mCommon.mstrIncompleteText
                lblDespatchStatus.Text = "Creating new despatch ..."
                ' "None" maps to 0. PopulateLookups(True) adds that key before any status from the
                ' database.
                OrderStatusTypeID = lstDespatchStatusType("None")
            Else 'Existing order - populate with despatch details
                dtr = dsDespatch.Tables("tblDespatch").Rows(0)
                ' A null bComplete counts as incomplete.
                blCurrentCompletionStatus = IIf(IsDBNull(dtr("bComplete")), False, dtr("bComplete"))
                lblCompleteStatus.Text = IIf(blCurrentCompletionStatus, mCommon.mstrCompleteText, mCommon.mstrIncompleteText)
                OrderStatusTypeID = dtr("DespatchStatusID")
                lblDespatchReference.Text = IIf(IsDBNull(dtr("Reference")), "", dtr("Reference"))
                If Not IsDBNull(dtr("DespatchDate")) Then dtpDespatchDate.Value = dtr("DespatchDate")
                txtweight.Enabled = Not blCurrentCompletionStatus
                dtpDespatchDate.Enabled = Not blCurrentCompletionStatus
                If Not bEditDespatchDate Then dtpDespatchDate.Enabled = bEditDespatchDate
                ' When the received date is null, the picker keeps its current value and checked
                ' state.
                If Not IsDBNull(dtr("CustomerReceivedDate")) Then
                    dtCustomerReceivedDate.Value = dtr("CustomerReceivedDate")
                    dtCustomerReceivedDate.Checked = True
                End If

                txtNote.Text = IIf(IsDBNull(dtr("Note")), "", dtr("Note"))

                If Not (cmbCustomerDeliveryStatus Is Nothing OrElse cmbCustomerDeliveryStatus.Items.Count <= 0) Then  'handling for when combobox does not contain any records to fix screen freeze issue
                    ' A null status maps to 0, which is the "<<Not Set>>" row that PopulateLookups
                    ' inserts at the top of the combo's list.
                    cmbCustomerDeliveryStatus.SelectedValue = IIf(IsDBNull(dtr("CustomerDeliveryStatusID")), 0, dtr("CustomerDeliveryStatusID"))
                End If

                If IsDBNull(dtr("CollectionDateTime")) Then
                    dtpCollectionDateTime.Value = Date.Now
                    dtpCollectionDateTime.Checked = False
                Else
                    dtpCollectionDateTime.Value = dtr("CollectionDateTime")
                    dtpCollectionDateTime.Checked = True
                End If
                ' The collection time can be edited only while the despatch status is "Completed".
                ' The delivery-received box below follows the same rule for "Collected".
                dtpCollectionDateTime.Enabled = IIf(OrderStatusTypeID = lstDespatchStatusType("Completed"), True, False)
                cmbCourier.SelectedValue = dtr("Courier")
                cmbCourier.Enabled = Not blCurrentCompletionStatus
                ' Weight is shown with two decimals, so 2.5 shows as "2.50" and null shows as
                ' "0.00".
                txtweight.Text = Format(IIf(IsDBNull(dtr("Weight")), 0, dtr("Weight")), "#0.00")
                lblEmployee.Text = GetEmployeeFullName(dtr("EmployeeID"))
                ' DespatchTax and DespatchTotal are changed only when the row has a value, so a
                ' null keeps the earlier figure.
                If Not IsDBNull(dtr("TotalTax")) Then
                    DespatchTax = CDec(dtr("TotalTax"))
                End If
                If Not IsDBNull(dtr("TotalValue")) Then
                    DespatchTotal = CDec(dtr("TotalValue"))
                End If

                txtTrackingNos.Text = IIf(IsDBNull(dtr("CourierTrackingNumber")), "", dtr("CourierTrackingNumber"))

                If Not IsDBNull(dtr("bDelivered")) Then
                    chkDeliveryReceived.Checked = CBool(dtr("bDelivered"))
                End If
                chkDeliveryReceived.Enabled = IIf(OrderStatusTypeID = lstDespatchStatusType("Collected"), True, False)
            End If

            ' This overwrites the TotalValue read above with a figure computed from the despatch
            ' detail and sale order detail tables, and it runs for both new and existing
            ' despatches.
            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
            PopulateDespatchDetails()
            PopulateStatusDisplay()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Unbinds the grid and re-runs column setup and drawing before binding, so every call starts
    ''' from a freshly initialised grid. Rows are then sorted by product code and coloured.
    ''' </summary>
    Private Sub PopulateDespatchDetails()
        Try

            dgvDetails.DataSource = Nothing
            GridInitialize()
            GridDraw()
            If Not dsDespatch Is Nothing Then
                ' CurrentRows leaves out deleted rows and shows added and modified ones at their
                ' current values.
                dgvDetails.DataSource = New DataView(dsDespatch.Tables("tblDespatchDetail"), "", "", DataViewRowState.CurrentRows)
                dgvDetails.Sort(dgvDetails.Columns("ProductCode"), System.ComponentModel.ListSortDirection.Ascending)
                SetGridRowColour(dgvDetails)
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A lighter rebind for use after scans: it skips GridInitialize, GridDraw and the product-code
    ''' sort, and only rebinds and recolours.
    ''' </summary>
    Private Sub PopulateDespatchDetailsForScan()
        Try

            dgvDetails.DataSource = Nothing
            If Not dsDespatch Is Nothing Then
                dgvDetails.DataSource = New DataView(dsDespatch.Tables("tblDespatchDetail"), "", "", DataViewRowState.CurrentRows)
                SetGridRowColour(dgvDetails)
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' With blInitial True, it rebuilds dsLookups, the status list and the courier list from the
    ''' session cache. With False, it calls the service for this sale's lookups and sets print
    ''' flags, the search row and trackable items. Both paths then set up inventory tables, cache
    ''' references and the delivery-status combo.
    ''' </summary>
    Private Sub PopulateLookups(ByVal blInitial As Boolean)
        Dim strFilterText As String
        Dim orows() As DataRow
        Dim dsTemp As DataSet
        Dim dsTemp2 As DataSet
        Dim listType As Byte()
        Dim oWS2 As Calritro.View.Common.ws.cCalritroAuthentication

        Dim result As Integer
        Dim bufferSizeRecordCount As Integer

        Try
            Dim dsSaleLookup As DataSet

            dsSaleLookup = New DataSet
            If Not dsSaleLocal Is Nothing Then
                dsSaleLookup.Merge(dsSaleLocal.Tables("tblSaleOrder"))
                dsSaleLookup.Merge(dsSaleLocal.Tables("tblSaleOrderDetail"))
            End If
            If mbPickListRequire Then
                strFilterText = "PickListQty > 0"
            Else
                strFilterText = "AllocatedQty > 0"
            End If
            ' Despatch lookups are fetched once and kept on the session; later calls reuse
            ' cSession.SaleDespatchLookups. The service call carries the session user name and
            ' password in its authentication header.
            If cSession.SaleDespatchLookups Is Nothing Then
                oWS2 = New Calritro.View.Common.ws.cCalritroAuthentication
                Try
                    oWS2.UserName = cSession.UserName
                    oWS2.Password = cSession.Password
                    oWS.cCalritroAuthenticationValue = oWS2
                    listType = oWS.SaleDespatchLookupList(cSession.DealerCode, cSession.LogedInWorkstationID)
                    cSession.SaleDespatchLookups = mCommon.DecompressDataSet(listType, result)

                Catch ex As System.Web.Services.Protocols.SoapException
                    ' On these two SOAP errors the user sees a message and the sub exits before
                    ' any lookups are built. Other SOAP errors exit silently.
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    End If
                    Exit Sub
                Catch ex As Exception
                    ' Any other error is rethrown to the outer handler, which shows its message.
                    Throw ex
                End Try
            End If

            dsTemp2 = New DataSet

            If blInitial = False Then

                Dim oWS2_2 As New Calritro.View.Common.ws.cCalritroAuthentication
                oWS2_2.UserName = cSession.UserName
                oWS2_2.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oWS2_2
                listType = oWS.DespatchLoadLookups(blInitial, iSaleID, dsSaleLookup, strFilterText, cSession.LogedInSiteID, cSession.DealerCode)
                dsTemp = mCommon.DecompressDataSet(listType, bufferSizeRecordCount)
                dsTemp2.Merge(dsTemp)
            End If

            ' Credit-check rows are kept and merged into mdsConnetedConnections only when
            ' bConnectAfterDispatch is False.
            If Not bConnectAfterDispatch Then
                If Not dsTemp2.Tables("tblCreditCheck") Is Nothing Then
                    dtCreditCheck = dsTemp2.Tables("tblCreditCheck")

                    For Each drCredit As DataRow In dtCreditCheck.Rows
                        drCredit("CustomerID") = drCredit("CustomerID")
                    Next

                    mdsConnetedConnections.Merge(dtCreditCheck)

                End If
            End If

            If blInitial Then
                ' dsLookups is replaced, not added to. "None" goes in first with ID 0, followed by
                ' each status name mapped to its DespatchStatusID.
                dsLookups = New DataSet
                With lstDespatchStatusType
                    .Clear()
                    .Add("None", 0)
                End With

                dsLookups.Merge(cSession.SiteList)
                dsLookups.Merge(cSession.SaleDespatchLookups.Tables("tblDespatchStatus"))
                dsLookups.Merge(cSession.SaleDespatchLookups.Tables("tblDeliverymethod"))
                dsLookups.Merge(cSession.SaleDespatchLookups.Tables("tblEmployee"))
                dsLookups.Merge(cSession.ChannelList)
                dsTemp2.Merge(cSession.SaleDespatchLookups.Tables("tblInventory"))
                dsTemp2.Merge(cSession.SaleDespatchLookups.Tables("tblInventoryContainer"))
                For Each dr As DataRow In dsLookups.Tables("tblDespatchStatus").Rows
                    lstDespatchStatusType.Add(dr("Name").ToString, CInt(dr("DespatchStatusID")))
                Next

                With cmbCourier
                    .DataSource = dsLookups.Tables("tblDeliverymethod").DefaultView
                    .ValueMember = "DeliverymethodID"
                    .DisplayMember = "Name"
                End With
                txtweight.Text = ""
                ' The weight box is cleared before SetDefaultWeight is called, so any typed weight
                ' is dropped on the initial load.
                Call SetDefaultWeight()
            End If

            'populate printing of documents
            If Not blInitial Then
                ' Every print flag is reset first, so a sale with no order row or an unknown
                ' channel prints nothing at this stage.
                bThisStagePrintInvoice = False
                bThisStagePrintDespatchNote = False
                bThisStagePrintCashBackVouchers = False
                bThisStagePrintConnectionList = False
                bThisStagePrintTermsAndConditions = False
                bThisStagePrintLabels = False
                bThisStagePrintConnections = False
                If dtSaleOrder.Rows.Count > 0 Then
                    ' The channel row comes from the channel list merged into dsLookups on the
                    ' initial call. A flag is True only when its stage ID text is exactly "2", so
                    ' "2" gives True and "1" or null (text "") gives False.
                    orows = dsLookups.Tables("tblChannel").Select("ChannelID = " & dtSaleOrder.Rows(0)("ChannelID").ToString)
                    If orows.Length > 0 Then 'found
                        'invoicing
                        bThisStagePrintInvoice = If(String.Equals(orows(0)("InvoiceStageID").ToString, "2"), True, False)
                        'despatching
                        bThisStagePrintDespatchNote = If(String.Equals(orows(0)("DespatchNoteStageID").ToString, "2"), True, False)
                        'print cashback vouchers
                        bThisStagePrintCashBackVouchers = If(String.Equals(orows(0)("CashbackVoucherStageID").ToString, "2"), True, False)
                        'print connection list
                        bThisStagePrintConnectionList = If(String.Equals(orows(0)("ConnectionListStageID").ToString, "2"), True, False)
                        'print connections
                        bThisStagePrintConnections = If(String.Equals(orows(0)("ContractAgreementStageid").ToString, "2"), True, False)

                        bThisStagePrintLabels = If(String.Equals(orows(0)("LabelStageID").ToString, "2"), True, False)

                        'print t&c
                        bThisStagePrintTermsAndConditions = If(String.Equals(orows(0)("TermsAndConditionsStageID").ToString, "2"), True, False)
                    End If
                End If

                ' The sale order is copied under the search-table name and any old copy is removed
                ' first, so the table holds only this sale's rows. PopulateDespatch reads its last
                ' row.
                If iSaleID > 0 And dsSaleLocal.Tables("tblSaleOrder").Rows.Count > 0 Then
                    Dim dtSear As DataTable
                    dtSear = dsSaleLocal.Tables("tblSaleOrder").Copy
                    dtSear.TableName = "tblSaleOrderSearch"

                    If Not IsNothing(dsLookups.Tables("tblSaleOrderSearch")) Then
                        dsLookups.Tables.Remove(dsLookups.Tables("tblSaleOrderSearch"))
                    End If

                    dsLookups.Merge(dtSear)

                End If


                'populate trackable item 
                Dim AllocationDataRows() As DataRow
                Dim objDataRow As DataRow
                Dim itemcount As Integer

                Me.dsTrackableItemDespatch = New DataSet
                ' Server-supplied trackable items are used when present. Otherwise they are
                ' fetched per filtered sale line: lines not manually allocated use mode 1 with
                ' detail 0, and manually allocated lines use mode 2 with their SaleOrderDetailID.
                If Not dsTemp2.Tables("tblTrackableItem") Is Nothing Then
                    dsTrackableItemDespatch.Merge(dsTemp2.Tables("tblTrackableItem"))

                Else
                    AllocationDataRows = dsSaleLocal.Tables("tblSaleOrderDetail").Select(strFilterText)
                    For itemcount = 0 To AllocationDataRows.Length - 1
                        objDataRow = AllocationDataRows(itemcount)
                        If IsDBNull(objDataRow("bManuallyAllocated")) OrElse objDataRow("bManuallyAllocated") = False Then
                            If Not IsNothing(dsTrackableItemDespatch.Tables("tblTrackableItem")) Then
                                ' A product already in the merged table is not fetched again. This
                                ' also means a second manually allocated line for the same product
                                ' is skipped.
                                orows = dsTrackableItemDespatch.Tables("tblTrackableItem").Select("ProductID=" & objDataRow("ProductID").ToString())
                                If orows.Length = 0 Then
                                    Me.dsTrackableItemDespatch.Merge(oWS.TrackableItemListForPOReservedSaleOrders(iStockSiteID, 0, objDataRow("ProductID"), 1, 0, cSession.DealerCode))
                                End If
                            Else
                                Me.dsTrackableItemDespatch.Merge(oWS.TrackableItemListForPOReservedSaleOrders(iStockSiteID, 0, objDataRow("ProductID"), 1, 0, cSession.DealerCode))
                            End If
                        Else
                            If Not IsNothing(dsTrackableItemDespatch.Tables("tblTrackableItem")) Then
                                orows = dsTrackableItemDespatch.Tables("tblTrackableItem").Select("ProductID=" & objDataRow("ProductID").ToString())
                                If orows.Length = 0 Then
                                    Me.dsTrackableItemDespatch.Merge(oWS.TrackableItemListForPOReservedSaleOrders(iStockSiteID, 0, objDataRow("ProductID"), 2, objDataRow("SaleOrderDetailID"), cSession.DealerCode))
                                End If
                            Else
                                Me.dsTrackableItemDespatch.Merge(oWS.TrackableItemListForPOReservedSaleOrders(iStockSiteID, 0, objDataRow("ProductID"), 2, objDataRow("SaleOrderDetailID"), cSession.DealerCode))
                            End If
                        End If
                    Next
                    ' A last call adds items for the whole sale with mode 3, passing -1 when
                    ' iSaleID is 0.
                    Me.dsTrackableItemDespatch.Merge(oWS.TrackableItemList(iStockSiteID, 0, 0, 3, IIf(iSaleID = 0, -1, iSaleID), cSession.DealerCode))
                End If
                dtTrackableItemDespatch = Me.dsTrackableItemDespatch.Tables("tblTrackableItem")
            End If

            dsInventory = New DataSet
            ' Inventory comes from dsTemp2 when it has the table, which covers the initial call's
            ' cached tables. Otherwise it is fetched from the service by sale order.
            If Not dsTemp2.Tables("tblInventory") Is Nothing Then
                dsInventory.Merge(dsTemp2.Tables("tblInventory"))
                dsInventory.Merge(dsTemp2.Tables("tblInventoryContainer"))
            Else
                dsInventory = oWS.InventoryListBySaleOrderID(iStockSiteID, iSaleID, cSession.DealerCode)
            End If

            ' Clone copies only the schema, so the "new" inventory and container tables start
            ' empty with the same columns.
            dsNewInventory = dsInventory.Clone

            'reference to cache table 
            dtProduct = cSession.dsCache.Tables("tblProduct")
            ' These variables point at the session cache tables themselves, so any change made
            ' through them changes the cache.
            dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            dtProductClass = cSession.dsCache.Tables("tblProductClass")

            dtInventory = dsInventory.Tables("tblInventory")

            dtInventoryNew = dsNewInventory.Tables("tblInventory")

            dtInventoryContainerNew = dsNewInventory.Tables("tblInventoryContainer")

            dtInventoryContainer = dsInventory.Tables("tblInventoryContainer")

            If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
                ' A single-invoice sale turns invoice printing off at this stage, overriding the
                ' channel flag. bSingleInvoice is only ever set True here.
                If Not IsDBNull(dtSaleOrder.Rows(0)("bSingleInvoice")) AndAlso CBool(dtSaleOrder.Rows(0)("bSingleInvoice")) Then
                    bThisStagePrintInvoice = False
                    bSingleInvoice = True
                End If
            End If

            'populate customer delivery status  
            Dim dtCustomerDeliveryStatus As DataTable
            Dim dataRowNewDeliveryStatus As DataRow

            ' Merging into a new table copies the cached rows, so the "<<Not Set>>" row added
            ' below stays out of the session cache.
            dtCustomerDeliveryStatus = New DataTable
            dtCustomerDeliveryStatus.Merge(cSession.SaleDespatchLookups.Tables("tblCustomerDeliveryStatus"))
            dataRowNewDeliveryStatus = dtCustomerDeliveryStatus.NewRow
            dataRowNewDeliveryStatus("CustomerDeliveryStatusID") = 0
            dataRowNewDeliveryStatus("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dataRowNewDeliveryStatus("Description") = " "
            ' The row with ID 0 sits at index 0, so it is listed first and matches the 0 that
            ' PopulateDespatch assigns for a null status.
            dtCustomerDeliveryStatus.Rows.InsertAt(dataRowNewDeliveryStatus, 0)

            ' ValueMember and DisplayMember are set before DataSource here, the reverse of the
            ' courier combo.
            With cmbCustomerDeliveryStatus
                .ValueMember = "CustomerDeliveryStatusID"
                .DisplayMember = "Name"
                .DataSource = dtCustomerDeliveryStatus.DefaultView
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


#End Region

#Region "Methods - Other"
    ''' <summary>
    ''' Builds the display name from the employee lookup table that PopulateLookups(True) loads, so
    ''' it needs that call first.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim dtr As DataRow
        ' Find searches the table's primary key and returns Nothing for an ID the cached lookups
        ' lack, such as an employee added after they were loaded; that name shows empty.
        dtr = dsLookups.Tables("tblEmployee").Rows.Find(EmployeeID)
        If dtr Is Nothing Then Return ""
        ' A missing part is left out: first "First" with a null last name gives "First " (trailing
        ' space), and a null first name with last "Last" gives "Last".
        Return IIf(IsDBNull(dtr("FirstName")), "", dtr("FirstName") & " ") & IIf(IsDBNull(dtr("LastName")), "", dtr("LastName"))
    End Function

#End Region



End Class
