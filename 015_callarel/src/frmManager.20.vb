' Activates the connections ticked in the details grid, in two passes that share the grid's
' IsSelected ticks. The first pass gathers ticked rows that carry a network transaction into
' groups, one group per sale order. For each group it reloads the order from the web service,
' validates every connection, and adds device, SIM, tariff-code and service-option columns. It
' then hands the dataset to frmRequestProgress and writes the returned references and activation
' data back before saving. That pass clears the ticks of the rows it takes, so the second pass
' only activates rows still ticked: it validates, activates, stamps credit checks, provisions and
' saves per sale order, then may raise an invoice and refreshes the lists.
Option Compare Text

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.Sale
Imports Calritro.Reports
Imports Microsoft.VisualBasic
Imports Calritro.View.Commission
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.CrystalReports
Imports BelraTix
Imports calritro.cardtransaction
Imports System.Web
Imports Calritro.View.Utility
Imports Calritro.View.Presenter

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Handles the three Connect commands. Ticked rows with a network transaction are first sent to
    ''' the network through frmRequestProgress, in groups per sale order. The remaining ticked rows
    ''' are then activated locally, per sale order. Each group or order is saved before the next is
    ''' handled, so an early exit keeps earlier work.
    ''' </summary>
    Private Sub tsmiConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiConnect.Click, btnConnect.Click, tsmi_SC_Connect.Click
        ' Every DataTable lookup below that indexes (0) throws when nothing matches, and any
        ' exception lands in the Catch. That handler reports the error and reloads the pending
        ' list.
        Try
            ' The grid's rows are the rows of this view's table. Their boolean IsSelected column
            ' holds the user's ticks, and both passes read and change that column.
            Dim dv As DataView = dgvDetails.DataSource
            ' Holds the sale order currently being sent to the network. It is reloaded from the
            ' service for each group, and all edits for that group are made on this copy before it
            ' is saved.
            Dim oSaleOrderData As DataSet
            ' Cleared at the start of every click, before any validation below runs.
            bCompleteWithoutRefValidated = False
            ' Filled in the second pass with the distinct sale order IDs of the rows still ticked,
            ' in ascending order.
            Dim selectedSaleOrders() As Integer
            Dim selectedConnections As New List(Of Integer)
            ' Receives the "ConnectionID|VendorTransactionID" strings that frmRequestProgress
            ' returns for each group.
            Dim selectedSaleOrderIDList As List(Of String)

            If Not dv.Table Is Nothing AndAlso dv.Table.Select("IsSelected").Length > 0 Then
                For Each oRow As DataRow In dv.Table.Select("IsSelected", "SaleOrderID")
                    selectedConnections.Add(oRow("ConnectionID"))
                Next
            End If

            ' Every connection ID already placed in a network group. The same ID may be added more
            ' than once, which is harmless because the list is only tested with Contains.
            Dim ConnectionIDsList As New List(Of Integer)
            ' One entry per network group: a comma-separated string of connection IDs. For
            ' example, "13,12,11," is built by prepending, or "42" when the group has a single
            ' connection.
            Dim SelecteOrderList As New List(Of String)
            Dim bFlafSaleConnection As Boolean = False
            Dim bAllConnectionIDsSelected As Boolean = False
            ' Set once any row passes the RequestedConnectionIDs check in the network pass. When
            ' set, the "Please select a connection" prompt is suppressed when no ticks remain for
            ' the second pass.
            Dim bSelectionConnected As Boolean = False

            ' Select("IsSelected") filters on the boolean column itself, and the second argument
            ' sorts by SaleOrderID. Rows of one order are therefore met together.
            If Not dv.Table Is Nothing AndAlso dv.Table.Select("IsSelected").Length > 0 Then
                For Each oRow As DataRow In dv.Table.Select("IsSelected", "SaleOrderID")
                    ' Despite its name, this collects connection IDs for the group built from the
                    ' current row.
                    Dim strSaleOrderIDs As String = ""
                    Dim strSaleOrderID As String = oRow("ConnectionID")
                    ' A connection already gathered into an earlier group is skipped, so each one
                    ' is sent once.
                    If Not ConnectionIDsList.Contains(oRow("ConnectionID")) Then
                        ConnectionIDsList.Add(oRow("ConnectionID"))
                        ' IIf evaluates both arguments; a null network transaction counts as ""
                        ' and sends the row to the second pass instead. Only rows whose
                        ' NetworkTrasactionID is non-empty start a network group here.
                        If IIf(IsDBNull(oRow("NetworkTrasactionID")), "", oRow("NetworkTrasactionID")) <> "" Then
                            ' Gathers every row of the same sale order that also has a network
                            ' transaction, so those connections go to the network together as one
                            ' group.
                            Dim rows() As DataRow = dv.Table.Select("SaleOrderID=" & oRow("SaleOrderID") & "AND isnull(NetworkTrasactionID,'') <> ''")
                            ' rows always contains the current row itself, since it matched the
                            ' same filter. More than one row means the order has sibling network
                            ' connections to consider.
                            If rows.Length > 1 Then
                                bAllConnectionIDsSelected = False
                                bFlafSaleConnection = False
                                ' For example, take rows 11 (ticked), 12 (unticked, channel 2) and
                                ' 13 (ticked) in table order. Row 11 is added while the flag is
                                ' clear. Row 12 sets the flag, and rows 12 and 13 are added,
                                ' giving "13,12,11,". If row 12 were channel 3, only 11 and 13
                                ' would be added.
                                For Each nRow As DataRow In rows
                                    If nRow("IsSelected") = False AndAlso Not ConnectionIDsList.Contains(nRow("ConnectionID")) Then
                                        ' bAllConnectionIDsSelected and bFlafSaleConnection are
                                        ' reset for each group, so the channel decision is taken
                                        ' once per group, from the first unticked sibling found
                                        ' in that group. With the
                                        ' flag set, every row of the group is added whether ticked
                                        ' or not; with it clear, only ticked rows are.
                                        If bAllConnectionIDsSelected = False Then
                                            bAllConnectionIDsSelected = True
                                            ' The decision uses the ChannelID of the unticked
                                            ' sibling row, not the ticked row that started the
                                            ' group.
                                            Select Case nRow("ChannelID")
                                                Case 1, 2, 6
                                                    bFlafSaleConnection = True
                                                Case Else
                                                    bFlafSaleConnection = False
                                            End Select
                                        End If
                                    End If
                                    If bFlafSaleConnection = True Then
                                        strSaleOrderIDs = nRow("ConnectionID").ToString() & "," & strSaleOrderIDs
                                        ConnectionIDsList.Add(nRow("ConnectionID"))
                                    End If
                                    If Not bFlafSaleConnection And nRow("IsSelected") Then
                                        strSaleOrderIDs = nRow("ConnectionID").ToString() & "," & strSaleOrderIDs
                                        ConnectionIDsList.Add(nRow("ConnectionID"))
                                    End If
                                Next
                            Else
                                ' With a single network row, the group is just that connection's
                                ' ID, with no trailing comma.
                                strSaleOrderIDs = rows(0)("ConnectionID")
                            End If
                            If strSaleOrderIDs <> "" Then
                                SelecteOrderList.Add(strSaleOrderIDs)
                            End If
                        End If
                    End If
                Next

                ' Each group is validated, sent, written back and saved completely before the next
                ' group starts.
                If SelecteOrderList.Count > 0 Then
                    For Each selectedOrderIDs As String In SelecteOrderList

                        Dim ListOfSelectedConnection As New List(Of String)
                        ' Splitting "13,12,11," yields an empty last element, which the check
                        ' below skips. That leaves the IDs 13, 12 and 11.
                        Dim ListConnectionIDs() As String = selectedOrderIDs.Split(",")
                        For Each strSelectedConnectionID As String In ListConnectionIDs
                            If strSelectedConnectionID <> "" Then ListOfSelectedConnection.Add(strSelectedConnectionID)
                        Next

                        ' Fetches the grid rows of this group so each one can be checked against
                        ' its RequestedConnectionIDs and then unticked.
                        Dim selectedRows() As DataRow = dv.Table.Select("ConnectionID IN(" & selectedOrderIDs & ")")
                        For Each selectedoRowDv As DataRow In selectedRows
                            ' A row carrying RequestedConnectionIDs passes only if it is channel 1
                            ' or its own ID is in that list; otherwise the whole click stops.
                            If Not selectedoRowDv("RequestedConnectionIDs") = "" Then
                                ' For example, with RequestedConnectionIDs "5,7", connection 7
                                ' passes on any channel, and connection 9 passes only on channel
                                ' 1. Option Compare Text makes these string comparisons
                                ' case-insensitive.
                                Dim strConnIDList() As String = selectedoRowDv("RequestedConnectionIDs").ToString.Split(",")
                                Dim blnGuestConn As Boolean = False
                                If selectedoRowDv("ChannelID") = 1 Then
                                    blnGuestConn = True
                                End If
                                For Each strID As String In strConnIDList
                                    If strID = selectedoRowDv("ConnectionID") Then
                                        blnGuestConn = True
                                    End If
                                Next
                                If blnGuestConn = False Then
                                    MessageBox.Show("There are un-connected connections from previous allotment." & System.Environment.NewLine & "Please connect the previous allotments and continue.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            End If
                            bSelectionConnected = True
                            ' Clearing the tick here keeps the row out of the second pass, so a
                            ' network-handled connection is not activated locally as well. The
                            ' tick is cleared before the validations below, so a row unticked here
                            ' stays unticked even if a later check ends the click.
                            selectedoRowDv("IsSelected") = False
                        Next
                        ' All rows of a group come from one SaleOrderID filter, so the first row's
                        ' sale order applies to the whole group.
                        Dim selectedSaleOrderID As Integer = selectedRows(0)("SaleOrderID")
                        oSaleOrderData = oWS.SaleOrderDataList(selectedSaleOrderID, cSession.DealerCode)
                        Dim oProductTable = cSession.dsCache.Tables("tblProduct")
                        'Get Cached Conntection Definition
                        Dim tblProductClass As DataTable = cSession.dsCache.Tables("tblProductClass")
                        Dim tblConnDefinition As DataTable = cSession.dsCache.Tables("tblConnectionDefinition")
                        Dim tblConnection As DataTable = oSaleOrderData.Tables("tblConnection")
                        Dim tblConnectionComponent As DataTable = oSaleOrderData.Tables("tblConnectionComponent")
                        Dim tblSaleOrder As DataTable = oSaleOrderData.Tables("tblSaleOrder")
                        Dim tblCreditCheck As DataTable = oSaleOrderData.Tables("tblCreditCheck")
                        ' The order's channel later decides whether commission rows are dated,
                        ' whether equipment is flagged as pending, and how agreement references
                        ' are validated.
                        Dim oChannelID As mCommon.SaleOrderChannel = tblSaleOrder.Rows(0)("ChannelID")
                        Dim tblConnectionComponentCommission As DataTable
                        ' The commission table is read only for B2B orders. Every later use of it
                        ' sits behind the same B2B test, because otherwise the variable is
                        ' Nothing.
                        If oChannelID = mCommon.SaleOrderChannel.B2B Then
                            tblConnectionComponentCommission = oSaleOrderData.Tables("tblConnectionComponentCommission")
                        End If

                        ' All connections of the group are validated before anything is sent. A
                        ' single failure stops the whole click with nothing of this group sent.
                        For Each selectedConnectionID As DataRow In dv.Table.Select("ConnectionID IN (" & selectedOrderIDs & ")")
                            Dim ConnectionID As Integer = selectedConnectionID("ConnectionID")


                            ' Any failed check exits the whole handler. Groups handled earlier in
                            ' this click are already saved, and nothing of this group is sent to
                            ' the network.
                            If Not ValidateConnection(oSaleOrderData, ConnectionID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            If Not PacNumberValidation(tblConnection, ConnectionID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            'This code is forcomplete without RefValidated
                            If Not AgreementReferenceValidation(tblConnection, tblConnDefinition, ConnectionID, oChannelID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        Next

                        ' Enriches each connection row of the loaded order with device, SIM,
                        ' tariff-code and service-option columns, before the dataset is handed to
                        ' frmRequestProgress.
                        For Each ConnID As String In ListOfSelectedConnection
                            ' Fetches the trackable items recorded for this one connection. The
                            ' rows are read below for IMEI and SIM values.
                            Dim oMVNOData As DataSet = oWS.TrackableItemListForConnection(0, 0, 0, 0, ConnID, cSession.DealerCode)
                            Dim SupplierProductCode As String = ""
                            ' SupplierProductCode stays "" when the cache has no tblProduct table
                            ' or no row for the connection's main tariff.
                            If Not cSession.dsCache Is Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                                Dim ProductRow() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & ConnID)(0)("MainTariffID"))
                                If ProductRow.Length > 0 Then
                                    SupplierProductCode = ProductRow(0)("IntegSupplierProductCode")
                                End If
                            End If
                            Dim strIMEI As String = ""
                            Dim strSim As String = ""
                            For Each oRow As DataRow In oMVNOData.Tables("tblTrackableItem").Rows
                                ' Format2 overwrites Format1 when both are set, and with several
                                ' trackable rows the last non-null value wins.
                                If Not IsDBNull(oRow("Format1")) Then strIMEI = oRow("Format1")
                                If Not IsDBNull(oRow("Format2")) Then strIMEI = oRow("Format2")
                                If Not IsDBNull(oRow("Format5")) Then strSim = oRow("Format5")
                            Next

                            ' Each column is added only if missing, so later connections of the
                            ' same group reuse the column created for the first one.
                            If Not oSaleOrderData.Tables("tblConnection").Columns.Contains("EMEINumber") Then
                                oSaleOrderData.Tables("tblConnection").Columns.Add("EMEINumber")
                            End If
                            ' Each write selects the connection again and indexes (0), so the
                            ' connection must exist in the order's tblConnection or the click ends
                            ' in the Catch.
                            oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & ConnID)(0)("EMEINumber") = strIMEI

                            If Not oSaleOrderData.Tables("tblConnection").Columns.Contains("SIMSerialNumber") Then
                                oSaleOrderData.Tables("tblConnection").Columns.Add("SIMSerialNumber")
                            End If
                            oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & ConnID)(0)("SIMSerialNumber") = strSim

                            If Not oSaleOrderData.Tables("tblConnection").Columns.Contains("TariffSupplierProductCode") Then
                                oSaleOrderData.Tables("tblConnection").Columns.Add("TariffSupplierProductCode")
                            End If
                            oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & ConnID)(0)("TariffSupplierProductCode") = SupplierProductCode

                            ' Starts empty, so a connection with no cached type-4 component is
                            ' given "" as its ServiceOptions.
                            Dim strServiceOptions As String = ""
                            For Each SeroRowDV As DataRow In oSaleOrderData.Tables("tblConnectionComponent").Select("ConnectionID=" & ConnID)
                                If SeroRowDV("ProductTypeID") = 4 Then
                                    If Not cSession.dsCache Is Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                                        Dim ProductRow() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & SeroRowDV("ProductID"))
                                        If ProductRow.Length > 0 Then
                                            ' Codes are joined with a trailing "µ", e.g. two
                                            ' options give "A1µB2µ". Only ProductTypeID 4
                                            ' components whose product is in the cache contribute.
                                            strServiceOptions = strServiceOptions + ProductRow(0)("IntegSupplierProductCode") + "µ"
                                        End If
                                    End If
                                End If
                            Next

                            If Not oSaleOrderData.Tables("tblConnection").Columns.Contains("ServiceOptions") Then
                                oSaleOrderData.Tables("tblConnection").Columns.Add("ServiceOptions")
                            End If
                            oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & ConnID)(0)("ServiceOptions") = strServiceOptions
                        Next

                        ' Maps each connection ID to the EbusinessProcessID of its tariff's
                        ' product class. Every lookup indexes (0), so the tariff, its product and
                        ' its product class must all be in the session cache, or an
                        ' IndexOutOfRangeException ends the click through the Catch.
                        ' Dictionary.Add also rejects a connection listed twice.
                        Dim selectedCategoryCollection As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)

                        For Each connId As String In ListOfSelectedConnection
                            Dim selectedProductID As String = oSaleOrderData.Tables("tblConnection").Select("ConnectionID=" & connId)(0)("MainTariffID")
                            Dim proClass As String = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & selectedProductID)(0)("ProductClassID")
                            Dim ebusinessProcessID As String = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & proClass)(0)("EbusinessProcessID")
                            selectedCategoryCollection.Add(connId, ebusinessProcessID)
                        Next
                        ' These two columns are added empty to each group's freshly loaded dataset
                        ' before it is passed to the form.
                        oSaleOrderData.Tables("tblConnection").Columns.Add("RecurringPaymentType")
                        oSaleOrderData.Tables("tblConnection").Columns.Add("UsagePaymentType")
                        ' The form receives the enriched order and the map from connection ID to
                        ' e-business process ID.
                        Dim frm As New frmRequestProgress(oSaleOrderData, selectedCategoryCollection)
                        ' The same process ID 15 is looked up in the session's process list just
                        ' below to find its network.
                        frm.MVNO_EBUSINESS_PROCESS_ID = 15

                        ' No matching process row gives network ID 0; a row without a NetworkID
                        ' column leaves MVNO_NETWORK_ID at whatever the form holds.
                        Dim dr As DataRow() = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID =15")
                        If dr.Length > 0 Then
                            If dr(0).Table.Columns.Contains("NetworkID") Then
                                frm.MVNO_NETWORK_ID = dr(0)("NetworkID")
                            End If
                        Else
                            frm.MVNO_NETWORK_ID = 0
                        End If

                        ' Loads the order's customer. Rows(0) requires the customer to be found,
                        ' and the row is passed to the form as CustomerDatarow.
                        Dim oCustomerData As DataSet = oWS.CustomerList(oSaleOrderData.Tables("tblSaleOrder").Rows(0)("CustomerID"), cSession.DealerCode)
                        Dim oCustomerDataRow As DataRow = oCustomerData.Tables("tblCustomer").Rows(0)
                        frm.CustomerDatarow = oCustomerDataRow
                        ' Blocks until the provisioning form closes; its results are read below.
                        frm.ShowDialog()

                        ' SuccessfulConnection entries are "ConnectionID" or
                        ' "ConnectionID|PhoneNumber". SuccessfulConnPlusVendorTransactionID
                        ' entries are "ConnectionID|VendorTransactionID", e.g. "1042|TX77" gives
                        ' connection 1042 and reference "TX77".
                        Dim oSuccessConnectionList As List(Of String) = frm.SuccessfulConnection
                        selectedSaleOrderIDList = frm.SuccessfulConnPlusVendorTransactionID()
                        ' Both result lists are read before the form is disposed.
                        frm.Dispose()

                        If selectedSaleOrderIDList.Count > 0 Then
                            For Each successfulConnectionData As String In selectedSaleOrderIDList
                                ' Each vendor entry must contain a "|", since Split("|")(1) is
                                ' read for the reference. An entry without one throws and ends the
                                ' click.
                                Dim successfulConnectionID As Int32 = Convert.ToInt32(successfulConnectionData.Split("|")(0))
                                ' tblConnection belongs to the loaded order dataset, so every
                                ' change made here is part of the changes merged and saved below.
                                Dim successfulConnection As DataRow = tblConnection.Select("ConnectionID =" & successfulConnectionID)(0)
                                'get network transactionID and save it
                                successfulConnection("NetworkVendorTransactionID") = successfulConnectionData.Split("|")(1)
                                Dim networkID As Integer = 0
                                successfulConnection("NetworkVendorTransactionID") = successfulConnectionData.Split("|")(1)
                                ' dr is the process-15 lookup made before the form was shown. The
                                ' network ID is read again here for each entry, staying 0 when no
                                ' row or column exists.
                                If dr.Length > 0 Then
                                    If dr(0).Table.Columns.Contains("NetworkID") Then
                                        networkID = dr(0)("NetworkID")
                                    End If
                                End If

                                ' When the connection is on the network of process 15, the vendor
                                ' transaction ID is stored as AlternativeReference. Otherwise,
                                ' including when no network ID was found (0), it goes in
                                ' Reference.
                                If networkID > 0 AndAlso successfulConnection("NetworkID") = networkID Then
                                    successfulConnection("AlternativeReference") = successfulConnectionData.Split("|")(1)
                                Else
                                    successfulConnection("Reference") = successfulConnectionData.Split("|")(1)
                                End If
                                ' Marks the connection as having succeeded through network
                                ' integration. This flag is saved with the rest of the row's
                                ' changes.
                                successfulConnection("bNetworkIntegConnectionSuccess") = True
                            Next
                        End If


                        ' Every connection the form reports as successful is activated here, with
                        ' the same date, renewal and component rules the second pass applies.
                        If oSuccessConnectionList.Count > 0 Then
                            For Each oConnectionID As String In oSuccessConnectionList
                                ' An entry without "|" is the connection ID alone, and then the
                                ' phone number below is left unchanged.
                                Dim iConnectionID As Int32 = Convert.ToInt32(oConnectionID.Split("|")(0))
                                Dim currentConnectionDR As DataRow = tblConnection.Select("ConnectionID =" & iConnectionID)(0)
                                currentConnectionDR("bActive") = 1
                                ' Status 3 is the value the invoice check below requires of every
                                ' connection of the order.
                                currentConnectionDR("ConnectionStatusID") = 3

                                If oConnectionID.Split("|").Length > 1 Then
                                    currentConnectionDR("PhoneNumber") = oConnectionID.Split("|")(1)
                                End If

                                ' Registration, activation and the renewal base all come from the
                                ' activation date picker; this pass keeps its time of day.
                                currentConnectionDR("RegisteredDate") = dtpActivationDate.Value
                                currentConnectionDR("ActivatedDate") = dtpActivationDate.Value

                                'If OtherChannel 
                                If oChannelID = mCommon.SaleOrderChannel.CallCentre Or oChannelID = mCommon.SaleOrderChannel.Internet Then
                                    If Not IsDBNull(currentConnectionDR("DespatchID")) AndAlso currentConnectionDR("DespatchID") > 0 Then
                                        If currentConnectionDR("ConnectionTypeID") = 2 Then
                                            For Each despatchConnectionComponent As DataRow In tblConnectionComponent.Select("ConnectionID=" & iConnectionID)
                                                Dim pRows() As DataRow = oProductTable.Select("ProductID=" & despatchConnectionComponent("ProductID") & " And ProductTypeID = 1")
                                                If Not pRows Is Nothing AndAlso pRows.Length > 0 Then
                                                    currentConnectionDR("bEquipmentPending") = 1
                                                End If
                                            Next
                                        End If
                                    End If
                                End If

                                ' Retail orders apply the same type-2 equipment test without
                                ' requiring a despatch.
                                If oChannelID = mCommon.SaleOrderChannel.Retail Then
                                    If currentConnectionDR("ConnectionTypeID") = 2 Then
                                        For Each despatchConnectionComponent As DataRow In tblConnectionComponent.Select("ConnectionID=" & iConnectionID)
                                            Dim pRows() As DataRow = oProductTable.Select("ProductID=" & despatchConnectionComponent("ProductID") & " And ProductTypeID = 1")
                                            If Not pRows Is Nothing AndAlso pRows.Length > 0 Then
                                                currentConnectionDR("bEquipmentPending") = 1
                                            End If
                                        Next
                                    End If
                                End If

                                ' A null bPrePay counts as not prepaid. Prepaid connections get no
                                ' renewal date.
                                If IIf(IsDBNull(currentConnectionDR("bPrePay")), 0, currentConnectionDR("bPrePay")) Then
                                    currentConnectionDR("RenewalDate") = DBNull.Value
                                Else
                                    ' If the tariff is not cached, the cache is refreshed and the
                                    ' lookup retried. If it is still missing, the (0) index throws
                                    ' and the Catch reports it.
                                    Dim selRows() As DataRow = oProductTable.Select(" ProductID =" & currentConnectionDR("MainTariffID"))

                                    Dim prodClassID As Integer
                                    If selRows.Length > 0 Then
                                        prodClassID = selRows(0)("ProductClassID")
                                    Else
                                        UpdateProductCache(currentConnectionDR("MainTariffID"))
                                        prodClassID = oProductTable.Select(" ProductID =" & currentConnectionDR("MainTariffID"))(0)("ProductClassID")
                                    End If

                                    ' ConnectionDuration is added in months, and a null duration
                                    ' gives 0, so the renewal date is then the activation date.
                                    ' DateAdd clamps to month end: a day-31 activation plus one
                                    ' month gives the last day of the next month.
                                    Dim mins As Integer = IIf(IsDBNull(tblProductClass.Select("ProductClassID=" & prodClassID)(0)("ConnectionDuration")), 0, tblProductClass.Select("ProductClassID=" & prodClassID)(0)("ConnectionDuration"))

                                    'Set Renewal Date
                                    currentConnectionDR("RenewalDate") = DateAdd(DateInterval.Month, mins, dtpActivationDate.Value)
                                    ' A null customer becomes 0, and that 0 is what is passed to
                                    ' GetConnectionRemainingDays.
                                    Dim cutomerID As Integer = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("CustomerID")), 0, tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("CustomerID"))
                                    ' A null phone number becomes the string "0", and that is what
                                    ' is passed to GetConnectionRemainingDays.
                                    Dim phone As String = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("PhoneNumber")), 0, tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("PhoneNumber"))
                                    Dim connectiontypeID As Integer = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("ConnectionTypeID")), 0, tblConnection.Select(" ConnectionID =" & iConnectionID)(0)("ConnectionTypeID"))

                                    ' For connection type 2, the days from
                                    ' GetConnectionRemainingDays are added on top of the
                                    ' month-based date. For example, activation on 1 Jun with 24
                                    ' months and 45 remaining days gives 16 Jul two years later.
                                    ' The network ID is 0 when the definition is not found or has
                                    ' none.
                                    If connectiontypeID = 2 Then
                                        ' Reads back the month-based renewal date just written, so
                                        ' the remaining days are added on top of it.
                                        Dim rdate As Date = currentConnectionDR("RenewalDate")
                                        Dim conndefID As Integer = IIf(IsDBNull(currentConnectionDR("ConnectionDefinitionID")), 0, currentConnectionDR("ConnectionDefinitionID"))
                                        Dim networkID As Integer = 0
                                        If tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID).Length > 0 Then
                                            networkID = IIf(IsDBNull(tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID)(0)("NetworkID")), 0, tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID)(0)("NetworkID"))
                                        End If
                                        ' Receives the customer, phone, the definition's network
                                        ' and the activation date, with a final 0. Its result is
                                        ' converted to a day count below.
                                        Dim RemainingDays = GetConnectionRemainingDays(cutomerID, phone, networkID, dtpActivationDate.Value, 0)

                                        'Add to renewal date
                                        currentConnectionDR("RenewalDate") = DateAdd(DateInterval.Day, CDbl(RemainingDays), rdate)
                                    End If
                                End If

                                ' Records the logged-in employee on the connection row; the
                                ' component rows below get the same stamp.
                                currentConnectionDR("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                ' CurrentRows leaves out deleted components, so they get no
                                ' activation date.
                                For Each currentComponentRows As DataRow In tblConnectionComponent.Select(" ConnectionID =" & iConnectionID, Nothing, Data.DataViewRowState.CurrentRows)
                                    currentComponentRows("ActivatedDate") = dtpActivationDate.Value
                                    currentComponentRows("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                                    ' Commission due dates are set only on B2B orders, which are
                                    ' the only ones whose commission table was loaded.
                                    If oChannelID = mCommon.SaleOrderChannel.B2B Then
                                        For Each commissionRow As DataRow In tblConnectionComponentCommission.Select(" ConnectionComponentID =" & currentComponentRows("ConnectionComponentID"), Nothing, Data.DataViewRowState.CurrentRows)
                                            ' One service call per commission row; Rows(0)
                                            ' requires the commission element to exist.
                                            Dim oCPDR As DataRow = oWS.ProductCategoryCommissionElementListForID(commissionRow("ProductCategoryCommissionElementID"), cSession.DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)

                                            ' The due date is the activation day plus PaymentDay
                                            ' days, e.g. 10 Apr with PaymentDay 30 gives 10 May; a
                                            ' null PaymentDay makes it the activation day itself.
                                            ' One service call is made per commission row.
                                            commissionRow("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(oCPDR("PaymentDay")), 0, oCPDR("PaymentDay")), dtpActivationDate.Value.Date).Date
                                        Next
                                    End If
                                Next
                            Next
                            ' Collects only the rows changed for this order, so the save sends
                            ' changed rows, plus the whole connection table when only components
                            ' changed.
                            Dim oDS As New DataSet

                            ' The four status fields are each recomputed by their helper from the
                            ' edited connection table, after all activations of this group.
                            Dim tblSODR As DataRow = tblSaleOrder.Rows(0)
                            tblSODR("ProofCompletedID") = ProofStatus(tblConnection)
                            tblSODR("CreditCheckCompletedID") = CreditCheckStatus(tblConnection)
                            tblSODR("PacNumberReceivedID") = PacNumberStatus(tblConnection)
                            tblSODR("ConnectionCompletedID") = SaleConnectionStatus(tblConnection)
                            tblSODR("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            Dim iSiteID As Integer = tblSODR("SiteID")
                            ' GetChanges returns Nothing when a table has no changes, and those
                            ' tables are skipped.
                            If Not tblSaleOrder.GetChanges() Is Nothing Then oDS.Merge(tblSaleOrder.GetChanges())
                            If Not tblConnection.GetChanges() Is Nothing Then oDS.Merge(tblConnection.GetChanges())
                            If Not tblConnectionComponent.GetChanges() Is Nothing Then oDS.Merge(tblConnectionComponent.GetChanges())
                            ' When only components changed, the whole connection table is merged
                            ' so the component rows are saved together with their connections.
                            If tblConnection.GetChanges() Is Nothing And Not tblConnectionComponent.GetChanges() Is Nothing Then oDS.Merge(tblConnection)
                            If Not tblCreditCheck.GetChanges() Is Nothing Then oDS.Merge(tblCreditCheck.GetChanges())
                            If oChannelID = mCommon.SaleOrderChannel.B2B Then
                                If Not tblConnectionComponentCommission.GetChanges() Is Nothing Then oDS.Merge(tblConnectionComponentCommission.GetChanges())
                            End If
                            If Not oDS Is Nothing Then
                                ' The first pass saves the dataset directly, while the second pass
                                ' saves a compressed byte form through SaleOrderSaveByte.
                                oWS.SaleOrderSave(oDS, iSiteID, False, cSession.DealerCode)
                                ' DoEvents lets the form repaint between groups, since the whole
                                ' handler runs on the UI thread.
                                Application.DoEvents()
                            End If
                            'If currentinvoice is enable and invoice is not raised while connecting the connection then raise the invoice
                            Dim ChannelListDS As DataSet = cSession.ChannelList
                            ' The channel is read from the sale order row merged into oDS, which
                            ' is the row stamped with UpdatedEmployeeID above.
                            Dim ichannelid As Int32 = oDS.Tables("tblSaleOrder").Rows(0)("ChannelID")
                            ' dRows is typed Object, so Length below is resolved at run time on
                            ' the returned DataRow array.
                            Dim dRows As Object = ChannelListDS.Tables("tblChannel").Select("bRaiseInvoiceOnConnectedDate=1 and ChannelID=" & ichannelid)
                            ' The invoice is raised only for channels flagged
                            ' bRaiseInvoiceOnConnectedDate. It also requires every connection of
                            ' the order, read back from the service after the save, to have status
                            ' 3; a null status counts as not connected.
                            If dRows.Length > 0 Then
                                Dim selectedSaleOrderID1 As Integer = oDS.Tables("tblSaleOrder").Rows(0)("SaleOrderID")
                                ' Connections are read back from the service after the save, so
                                ' the status 3 written above is what gets checked.
                                Dim oUnConnectionData As DataSet = oWS.ConnectionList(selectedSaleOrderID1, cSession.DealerCode)
                                Dim oTempSaleOrderData As DataSet = oWS.SaleOrderDataList(selectedSaleOrderID1, cSession.DealerCode)
                                Dim bConnectionStatusIsOk As Boolean = True
                                For Each oRow As DataRow In oUnConnectionData.Tables("tblConnection").Rows
                                    ' The null-to-0 replacement changes only this local copy, for
                                    ' the comparison that follows.
                                    If IsDBNull(oRow("ConnectionStatusID")) Then oRow("ConnectionStatusID") = 0
                                    If oRow("ConnectionStatusID") <> 3 Then bConnectionStatusIsOk = False
                                Next

                                If bConnectionStatusIsOk = True Then
                                    ' The invoice is built from a fresh copy of the order, loaded
                                    ' after the save.
                                    CreateInvoiceWhenConnect(oChannelID, oTempSaleOrderData)
                                End If
                            End If

                        End If
                    Next
                End If
            End If

            ' Only rows still ticked remain here. These are rows without a network transaction and
            ' rows from groups the network pass did not reach.
            If Not dv.Table Is Nothing AndAlso dv.Table.Select("IsSelected").Length > 0 Then
                Dim previousSaleOrderID As Integer = 0
                ' Rows are sorted by SaleOrderID, so equal IDs are adjacent and comparing with the
                ' previous one yields each sale order once. Starting from 0 assumes no sale order
                ' has ID 0.
                For Each selectedRow As DataRow In dv.Table.Select("IsSelected", "SaleOrderID")
                    ' For example, sorted ticked rows for orders 7, 7 and 9 produce the array {7,
                    ' 9}.
                    If previousSaleOrderID <> selectedRow("SaleOrderID") Then
                        previousSaleOrderID = selectedRow("SaleOrderID")
                        ' The array grows by one slot per new sale order; selectedSaleOrders is
                        ' Nothing until the first one.
                        If selectedSaleOrders Is Nothing Then
                            ' ReDim Preserve on an array that is Nothing allocates a single slot,
                            ' index 0.
                            ReDim Preserve selectedSaleOrders(0)
                        Else
                            ReDim Preserve selectedSaleOrders(selectedSaleOrders.GetUpperBound(0) + 1)
                        End If
                        selectedSaleOrders(selectedSaleOrders.Length - 1) = previousSaleOrderID
                    End If
                Next

                If Not selectedSaleOrders Is Nothing AndAlso selectedSaleOrders.Length > 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Each order is reloaded, its ticked connections are validated and activated
                    ' one by one, and the order is saved before the next one starts.
                    For Each iSaleOrderID As Integer In selectedSaleOrders
                        Dim oProductTable As DataTable = cSession.dsCache.Tables("tblProduct")
                        Dim tblProductClass As DataTable = cSession.dsCache.Tables("tblProductClass")
                        Dim tblConnDefinition As DataTable = cSession.dsCache.Tables("tblConnectionDefinition")
                        Dim oOrderData As DataSet = oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)
                        Dim tblConnection As DataTable = oOrderData.Tables("tblConnection")
                        Dim tblConnectionComponent As DataTable = oOrderData.Tables("tblConnectionComponent")
                        Dim tblSaleOrder As DataTable = oOrderData.Tables("tblSaleOrder")
                        Dim tblCreditCheck As DataTable = oOrderData.Tables("tblCreditCheck")
                        Dim oChannelID As mCommon.SaleOrderChannel = tblSaleOrder.Rows(0)("ChannelID")
                        Dim tblConnectionComponentCommission As DataTable
                        If oChannelID = mCommon.SaleOrderChannel.B2B Then
                            tblConnectionComponentCommission = oOrderData.Tables("tblConnectionComponentCommission")
                        End If

                        ' isnull(IsSelected,0) =1 treats a null tick as unticked and limits the
                        ' rows to this order.
                        For Each selectedConnectionRow As DataRow In dv.Table.Select("isnull(IsSelected,0) =1 and SaleOrderID =" & iSaleOrderID)
                            Dim ConnectionID As Integer = selectedConnectionRow("ConnectionID")

                            ' Checks are made per connection, between activations. An exit on a
                            ' later connection loses this order's earlier in-memory edits, because
                            ' its save comes after the loop.
                            If Not ValidateConnection(oOrderData, ConnectionID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            If Not PacNumberValidation(tblConnection, ConnectionID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            If Not AgreementReferenceValidation(tblConnection, tblConnDefinition, ConnectionID, oChannelID) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            ' The local activation mirrors the network pass: status 3, active
                            ' flag, and registered and activated dates from the picker.
                            Dim currentConnectionDR As DataRow = tblConnection.Select("ConnectionID =" & ConnectionID)(0)
                            currentConnectionDR("bActive") = 1
                            currentConnectionDR("ConnectionStatusID") = 3
                            currentConnectionDR("RegisteredDate") = dtpActivationDate.Value
                            currentConnectionDR("ActivatedDate") = dtpActivationDate.Value

                            If IIf(IsDBNull(currentConnectionDR("bPrePay")), 0, currentConnectionDR("bPrePay")) Then
                                currentConnectionDR("RenewalDate") = DBNull.Value
                            Else
                                Dim selRows() As DataRow = oProductTable.Select(" ProductID =" & currentConnectionDR("MainTariffID"))

                                Dim prodClassID As Integer
                                If selRows.Length > 0 Then
                                    prodClassID = selRows(0)("ProductClassID")
                                Else
                                    UpdateProductCache(currentConnectionDR("MainTariffID"))
                                    prodClassID = oProductTable.Select(" ProductID =" & currentConnectionDR("MainTariffID"))(0)("ProductClassID")
                                End If

                                Dim mins As Integer = IIf(IsDBNull(tblProductClass.Select("ProductClassID=" & prodClassID)(0)("ConnectionDuration")), 0, tblProductClass.Select("ProductClassID=" & prodClassID)(0)("ConnectionDuration"))

                                'Set Renewal Date
                                currentConnectionDR("RenewalDate") = DateAdd(DateInterval.Month, mins, dtpActivationDate.Value.Date)
                                Dim cutomerID As Integer = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("CustomerID")), 0, tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("CustomerID"))
                                ' A null phone number becomes "0" before it is passed to
                                ' GetConnectionRemainingDays.
                                Dim phone As String = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("PhoneNumber")), 0, tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("PhoneNumber"))
                                Dim connectiontypeID As Integer = IIf(IsDBNull(tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("ConnectionTypeID")), 0, tblConnection.Select(" ConnectionID =" & ConnectionID)(0)("ConnectionTypeID"))

                                If connectiontypeID = 2 Then
                                    Dim rdate As Date = currentConnectionDR("RenewalDate")
                                    Dim conndefID As Integer = IIf(IsDBNull(currentConnectionDR("ConnectionDefinitionID")), 0, currentConnectionDR("ConnectionDefinitionID"))
                                    Dim networkID As Integer = 0
                                    If tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID).Length > 0 Then
                                        networkID = IIf(IsDBNull(tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID)(0)("NetworkID")), 0, tblConnDefinition.Select("ConnectionDefinitionID=" & conndefID)(0)("NetworkID"))
                                    End If
                                    Dim RemainingDays = GetConnectionRemainingDays(cutomerID, phone, networkID, dtpActivationDate.Value, 0)

                                    'Add to renewal date
                                    currentConnectionDR("RenewalDate") = DateAdd(DateInterval.Day, CDbl(RemainingDays), rdate)
                                End If
                            End If

                            currentConnectionDR("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            For Each currentComponentRows As DataRow In tblConnectionComponent.Select(" ConnectionID =" & ConnectionID, Nothing, Data.DataViewRowState.CurrentRows)
                                currentComponentRows("ActivatedDate") = dtpActivationDate.Value
                                currentComponentRows("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                                If oChannelID = mCommon.SaleOrderChannel.B2B Then
                                    For Each commissionRow As DataRow In tblConnectionComponentCommission.Select(" ConnectionComponentID =" & currentComponentRows("ConnectionComponentID"), Nothing, Data.DataViewRowState.CurrentRows)
                                        Dim oCPDR As DataRow = oWS.ProductCategoryCommissionElementListForID(commissionRow("ProductCategoryCommissionElementID"), cSession.DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)

                                        commissionRow("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(oCPDR("PaymentDay")), 0, oCPDR("PaymentDay")), dtpActivationDate.Value.Date).Date
                                    Next
                                End If
                            Next

                            ' Credit checks are stamped and provisioned only for channels other
                            ' than B2B.
                            If Not oChannelID = mCommon.SaleOrderChannel.B2B Then
                                Dim strIMEI As String
                                Dim strICCID As String
                                Dim iTrackableItemID As Integer
                                Dim oTrackableData As DataSet
                                Dim trackableRows() As DataRow

                                ' Only the first active equipment component (type 1) is used. Its
                                ' format-1 number becomes the IMEI and its format-2 number the
                                ' ICCID.
                                Dim equipmentRows() As DataRow = tblConnectionComponent.Select("ProductTypeID =1 and bActive =1 and ConnectionID = " & ConnectionID)
                                If Not equipmentRows Is Nothing AndAlso equipmentRows.Length > 0 Then
                                    iTrackableItemID = equipmentRows(0)("TrackableItemID")
                                    oTrackableData = oWS.TrackableNumberRows(iTrackableItemID, cSession.DealerCode)
                                    trackableRows = oTrackableData.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")
                                    If Not trackableRows Is Nothing AndAlso trackableRows.Length > 0 Then strIMEI = trackableRows(0)("TrackableNo")
                                    trackableRows = oTrackableData.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                    If Not trackableRows Is Nothing AndAlso trackableRows.Length > 0 Then strICCID = trackableRows(0)("TrackableNo")
                                End If

                                ' A SIM component (type 5) is read after the equipment, so its
                                ' format-2 number replaces the equipment's ICCID. strIMEI and
                                ' strICCID stay Nothing when no matching number exists.
                                Dim simRows() As DataRow = tblConnectionComponent.Select("ProductTypeID =5 and bActive =1 and ConnectionID = " & ConnectionID)
                                If Not simRows Is Nothing AndAlso simRows.Length > 0 Then
                                    iTrackableItemID = simRows(0)("TrackableItemID")
                                    oTrackableData = oWS.TrackableNumberRows(iTrackableItemID, cSession.DealerCode)
                                    trackableRows = oTrackableData.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                    If Not trackableRows Is Nothing AndAlso trackableRows.Length > 0 Then strICCID = trackableRows(0)("TrackableNo")
                                End If

                                ' The first non-zero CreditCheckID on the connection is used; if
                                ' there is none, iCreditCheckID stays 0.
                                Dim iCreditCheckID As Integer = 0
                                For Each connectionRow As DataRow In tblConnection.Select("ConnectionID=" & ConnectionID, Nothing, Data.DataViewRowState.CurrentRows)
                                    If Not IsDBNull(connectionRow("CreditCheckID")) AndAlso connectionRow("CreditCheckID") <> 0 Then
                                        iCreditCheckID = connectionRow("CreditCheckID")
                                        Exit For
                                    End If
                                Next

                                ' Writes the connection's ICCID, phone number and IMEI onto its
                                ' credit check row or rows.
                                For Each creditCheckRow As DataRow In tblCreditCheck.Select(" CreditCheckID =" & iCreditCheckID, Nothing, Data.DataViewRowState.CurrentRows)
                                    creditCheckRow("iccid") = strICCID
                                    ' & "" turns a null phone number into an empty string.
                                    creditCheckRow("msisdn") = currentConnectionDR("PhoneNumber") & ""
                                    creditCheckRow("imei") = strIMEI
                                    creditCheckRow("UpdatedDate") = Now
                                    creditCheckRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                Next

                                Dim creditCheckRows() As DataRow = tblCreditCheck.Select("CreditCheckID=" & iCreditCheckID)
                                Dim iEBusinessProcessID As Integer = 0
                                ' A missing credit check row or a null EBusinessProcessId leaves
                                ' the process ID at 0.
                                If Not creditCheckRows Is Nothing AndAlso creditCheckRows.Length > 0 Then iEBusinessProcessID = IIf(IsDBNull(creditCheckRows(0)("EBusinessProcessId")), 0, creditCheckRows(0)("EBusinessProcessId"))

                                ' Process 11 skips Provision; any other value, including 0, calls
                                ' it. A False result ends the click before this order is saved.
                                If Not iEBusinessProcessID = 11 Then
                                    If Not Provision(tblCreditCheck, iCreditCheckID) Then
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next

                        Dim oDS As New DataSet

                        ' As in the network pass, the status fields are recomputed after every
                        ' ticked connection of the order has been activated.
                        Dim tblSODR As DataRow = tblSaleOrder.Rows(0)
                        tblSODR("ProofCompletedID") = ProofStatus(tblConnection)
                        tblSODR("CreditCheckCompletedID") = CreditCheckStatus(tblConnection)
                        tblSODR("PacNumberReceivedID") = PacNumberStatus(tblConnection)
                        tblSODR("ConnectionCompletedID") = SaleConnectionStatus(tblConnection)
                        tblSODR("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        Dim iSiteID As Integer = tblSODR("SiteID")
                        If Not tblSaleOrder.GetChanges() Is Nothing Then oDS.Merge(tblSaleOrder.GetChanges())
                        If Not tblConnection.GetChanges() Is Nothing Then oDS.Merge(tblConnection.GetChanges())
                        If Not tblConnectionComponent.GetChanges() Is Nothing Then oDS.Merge(tblConnectionComponent.GetChanges())
                        If tblConnection.GetChanges() Is Nothing And Not tblConnectionComponent.GetChanges() Is Nothing Then oDS.Merge(tblConnection)
                        If Not tblCreditCheck.GetChanges() Is Nothing Then oDS.Merge(tblCreditCheck.GetChanges())
                        If oChannelID = mCommon.SaleOrderChannel.B2B Then
                            If Not tblConnectionComponentCommission.GetChanges() Is Nothing Then oDS.Merge(tblConnectionComponentCommission.GetChanges())
                        End If
                        If Not oDS Is Nothing Then
                            Dim bytSaleOrderData As Byte() = IIf(oDS Is Nothing, Nothing, mCommon.CompressDataset(oDS))
                            ' The changed rows are compressed by mCommon.CompressDataset and sent
                            ' as bytes with the order's SiteID.
                            oWS.SaleOrderSaveByte(bytSaleOrderData, iSiteID, False, cSession.DealerCode)
                            Application.DoEvents()
                        End If

                        'If currentinvoice is enable and invoice is not raised while connecting the connection then raise the invoice
                        Dim ChannelListDS As DataSet = cSession.ChannelList
                        Dim ichannelid As Int32 = oDS.Tables("tblSaleOrder").Rows(0)("ChannelID")
                        Dim dRows As Object = ChannelListDS.Tables("tblChannel").Select("bRaiseInvoiceOnConnectedDate=1 and ChannelID=" & ichannelid)
                        ' The invoice rule matches the network pass: the channel must be flagged,
                        ' and every connection read back after the save must have status 3.
                        If dRows.Length > 0 Then
                            Dim selectedSaleOrderID1 As Integer = oDS.Tables("tblSaleOrder").Rows(0)("SaleOrderID")
                            Dim oUnConnectionData As DataSet = oWS.ConnectionList(selectedSaleOrderID1, cSession.DealerCode)
                            Dim oTempSaleOrderData As DataSet = oWS.SaleOrderDataList(selectedSaleOrderID1, cSession.DealerCode)
                            Dim bConnectionStatusIsOk As Boolean = True
                            For Each oRow As DataRow In oUnConnectionData.Tables("tblConnection").Rows
                                If IsDBNull(oRow("ConnectionStatusID")) Then oRow("ConnectionStatusID") = 0
                                If oRow("ConnectionStatusID") <> 3 Then bConnectionStatusIsOk = False
                            Next

                            If bConnectionStatusIsOk = True Then
                                CreateInvoiceWhenConnect(oChannelID, oTempSaleOrderData)
                            End If
                        End If
                    Next
                    ' The lists are reloaded only after the second pass runs. When every ticked
                    ' row went through the network, only DisplayState and SelectCurrentStatus
                    ' below refresh the screen.
                    ListState()
                    lvwState.Items.Clear()
                    DisplayState(True, True)
                    ListConnections(mCommon.ConnectionStatus.PendingConnection)
                End If
            Else
                ' The prompt appears only when nothing was ticked at all. If the network pass
                ' handled every ticked row, this branch falls through without a message.
                If Not bSelectionConnected Then
                    mCommon.MsgBox("Please select a connection.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "calritro connect")
                    Exit Sub
                End If
            End If

            ' Refreshes the state display, which also runs after the reload above when the second
            ' pass ran.
            DisplayState(True, True)

            SelectCurrentStatus()
            Me.Cursor = Cursors.Default
            ' Clears the select-all box so the next click starts with no ticks implied.
            chkSelectAll.Checked = False
        Catch ex As Exception
            ' Reports the error and reloads the pending list; sale orders saved before the failure
            ' stay saved.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "calritro connect")
            ' Reloads the lists even on failure, so the grid shows the connections still pending
            ' after any saves made earlier in this click.
            ListState()

            lvwState.Items.Clear()
            DisplayState(True, True)
            ListConnections(mCommon.ConnectionStatus.PendingConnection)

            Me.Cursor = Cursors.Default
            chkSelectAll.Checked = False

        End Try
    End Sub

End Class
