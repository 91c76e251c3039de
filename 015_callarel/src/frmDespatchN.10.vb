' Saves a despatch and sets up its details grid. UpdateDespatchData gathers the form's despatch,
' inventory, sale order and connection tables into one DataSet. For earlier allotted connections
' that carry a vendor transaction ID, it may run network connection requests through a progress
' dialog and write the results back to mdsConnetedConnections. It then adds invoice and batch
' data, checks for concurrency and sends two compressed datasets to the web service.
' GridInitialize resets dgvDetails before columns are added. Option Compare Text makes every
' string comparison below case-insensitive, including the ID and empty-string checks.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports System.Collections.Generic

Imports BarTender
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports Spire.Pdf.HtmlConverter

Partial Public Class frmDespatchN
    Inherits frmBase

#Region "properties,variables and  objects"
#End Region

    '' <summary>
    '' Updates the database to a Despatch with pros and DFP connections
    '' </summary>
    '' <returns>Success Or failure of save</returns>
    '' <remarks></remarks>
    Private Function UpdateDespatchData() As Boolean
        ' dsSave collects every table to be sent in one service call. Tables merged with Copy send
        ' all rows, and tables merged with GetChanges send only their added, modified or deleted
        ' rows.
        Dim dsSave As New DataSet 'dataset to save holds all changes
        ' Starts False and is read back only after the service call, so the call's result decides
        ' what this function returns.
        Dim bSave As Boolean = False

        ''merge the changes to the despatch table         
        Try
            'despatch
            dsSave.Merge(dtDespatch.Copy())
            'despaatch detail
            dsSave.Merge(dtDespatchDetail.Copy())

            'Inventory 
            If dtInventoryNew.GetChanges IsNot Nothing Then
                ' GetChanges returns Nothing when the table has no pending changes, so each of
                ' these merges is guarded and an unchanged table is left out of dsSave.
                dsSave.Merge(dtInventoryNew.GetChanges())
            End If

            'InventoryContainer 
            If dtInventoryContainerNew.GetChanges IsNot Nothing Then
                dsSave.Merge(dtInventoryContainerNew.GetChanges())
            End If

            ''inventoryaudit
            If Not dtInventoryAudit.GetChanges Is Nothing Then
                dsSave.Merge(dtInventoryAudit.GetChanges())
            End If
            'sale order 
            dsSave.Merge(dtSaleOrder.Copy())

            'sale order detail
            If Not dtSaleOrderDetail.GetChanges Is Nothing Then
                dsSave.Merge(dtSaleOrderDetail.GetChanges())
            End If

            ''tblConnection, tblSaleOrderItem: Prepaid will populate within form, POS will not populate as sale order is created
            If iSaleOrderTypeID = 1 Then    'Prepaid
                ' A prepaid order (type 1) fills connections on this form, so every connection row
                ' is sent, not only the changed ones.
                dsSave.Merge(dtConnection.Copy())
            Else
                ' For other order types only changed connection rows are sent. When none changed,
                ' Clone still merges the empty schema, so dsSave.Tables("tblConnection") exists
                ' for the lookups further down.
                If Not dtConnection.GetChanges Is Nothing Then
                    dsSave.Merge(dtConnection.GetChanges())
                Else
                    dsSave.Merge(dtConnection.Clone())
                End If
            End If
            'Connection Component
            dsSave.Merge(dtConnectionComponent.Copy())

            'sale order Item
            If Not dtSaleOrderItem.GetChanges Is Nothing Then
                dsSave.Merge(dtSaleOrderItem.GetChanges())
            End If
            'inventoryaudit detail
            If Not dtInventoryAuditDetail.GetChanges Is Nothing Then
                dsSave.Merge(dtInventoryAuditDetail.GetChanges())
            End If
            ' The integration step runs only when mdsConnetedConnections holds both a sale order
            ' table and a non-empty connection table. Otherwise the save goes straight to
            ' invoicing.
            If mdsConnetedConnections IsNot Nothing AndAlso mdsConnetedConnections.Tables.Count > 0 AndAlso mdsConnetedConnections.Tables("tblSaleOrder") IsNot Nothing AndAlso mdsConnetedConnections.Tables("tblConnection") IsNot Nothing AndAlso mdsConnetedConnections.Tables("tblConnection").Rows.Count > 0 Then
                Dim strNonConnectedConnections As New List(Of String)
                For Each dr As DataRow In mdsConnetedConnections.Tables("tblConnection").Rows
                    ' Only connections that already have a vendor transaction ID are checked. Each
                    ' one is looked up on the web service by that ID for the dealer.
                    If IIf(IsDBNull(dr("NetworkVendorTransactionID")), "", dr("NetworkVendorTransactionID")) <> "" Then
                        Dim dsIntegTransaction As DataSet = oWS.GetNetworkIntegTransaction(0, dr("NetworkVendorTransactionID"), 0, 0, 0, 0, 0, "", 0, cSession.DealerCode)
                        If dsIntegTransaction IsNot Nothing Then
                            If dsIntegTransaction.Tables("tblNetworkIntegTransaction").Rows.Count > 0 Then
                                If IIf(IsDBNull(dsIntegTransaction.Tables("tblNetworkIntegTransaction").Rows(0)("RequestedConnectionIDs")), "", dsIntegTransaction.Tables("tblNetworkIntegTransaction").Rows(0)("RequestedConnectionIDs")) <> "" Then
                                    Dim bConnectionMatches As Boolean = False
                                    ' RequestedConnectionIDs is a comma list. For example, "12,15"
                                    ' gives {"12","15"}, and connection 15 matches while
                                    ' connection 20 does not.
                                    Dim arrConnectionIDs() As String = dsIntegTransaction.Tables("tblNetworkIntegTransaction").Rows(0)("RequestedConnectionIDs").ToString.Split(",")
                                    If arrConnectionIDs.Length > 0 Then
                                        For Each strConnectionID As String In arrConnectionIDs
                                            If strConnectionID = dr("ConnectionID") Then
                                                bConnectionMatches = True
                                            End If
                                        Next
                                    End If
                                    ' A connection missing from its transaction's requested list
                                    ' stops the whole step. Every vendor-linked row is deleted
                                    ' from mdsConnetedConnections, the pending list is emptied and
                                    ' the outer loop exits, so no dialog is shown.
                                    If bConnectionMatches = False Then
                                        MessageBox.Show("There are un-connected connections from previous allotment." & Environment.NewLine & "Please connect the previous allotments and continue.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        For Each drConn As DataRow In mdsConnetedConnections.Tables("tblConnection").Rows
                                            If IIf(IsDBNull(drConn("NetworkVendorTransactionID")), "", drConn("NetworkVendorTransactionID")) > "" Then
                                                drConn.Delete()
                                            End If
                                        Next
                                        strNonConnectedConnections.Clear()
                                        Exit For
                                    End If
                                End If
                            End If
                            ' A connection is queued for connecting when its status is 2, or when
                            ' the current channel has bConnectAfterDispatching set.
                            If dr("ConnectionStatusID") = 2 Then
                                strNonConnectedConnections.Add(dr("ConnectionID"))
                            End If
                            If cSession.ChannelList.Tables("tblChannel").Select("ChannelID=" & iChannelID).Length > 0 AndAlso IIf(IsDBNull(cSession.ChannelList.Tables("tblChannel").Select("ChannelID=" & iChannelID)(0)("bConnectAfterDispatching")), False, cSession.ChannelList.Tables("tblChannel").Select("ChannelID=" & iChannelID)(0)("bConnectAfterDispatching")) = True Then
                                strNonConnectedConnections.Add(dr("ConnectionID"))
                            End If
                        End If
                    End If
                Next
                If strNonConnectedConnections.Count > 0 Then
                    For Each sConnectionID As String In strNonConnectedConnections
                        Dim sSupplierProductCode As String = ""
                        If cSession.dsCache IsNot Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                            ' The tariff's supplier product code comes from the cached product
                            ' table through the connection's MainTariffID. The connection row must
                            ' exist in dsSave, because the code indexes the first match directly.
                            Dim drProductType As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & dsSave.Tables("tblConnection").Select("ConnectionID=" & sConnectionID)(0)("MainTariffID"))
                            If drProductType.Length > 0 Then
                                sSupplierProductCode = drProductType(0)("IntegSupplierProductCode")
                            End If
                        End If
                        Dim sEMEINumber As String = ""
                        Dim sSIMSerialNumber As String = ""
                        ' Scans the connection's components for trackable items and reads their
                        ' Format1, Format2 and Format5 fields from the cached trackable item
                        ' table.
                        For Each drConnCompo As DataRow In dsSave.Tables("tblConnectionComponent").Select("ConnectionID = " & sConnectionID)
                            If IIf(IsDBNull(drConnCompo("TrackableItemID")), 0, drConnCompo("TrackableItemID")) <> 0 Then
                                Dim drdTrackItem() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID=" & drConnCompo("TrackableItemID"))
                                If drdTrackItem.Length > 0 Then
                                    If IsDBNull(drdTrackItem(0)("Format1")) = False Then
                                        sEMEINumber = drdTrackItem(0)("Format1")
                                    End If
                                    If IsDBNull(drdTrackItem(0)("Format2")) = False Then
                                        sEMEINumber = drdTrackItem(0)("Format2")
                                    End If
                                    If IsDBNull(drdTrackItem(0)("Format5")) = False Then
                                        sSIMSerialNumber = drdTrackItem(0)("Format5")
                                    End If
                                End If
                            End If
                        Next
                        ' The extra columns are added to dsSave's connection table only when
                        ' absent. They carry the device, SIM and tariff codes to the connection
                        ' dialog.
                        If dsSave.Tables("tblConnection").Columns.Contains("EMEINumber") = False Then dsSave.Tables("tblConnection").Columns.Add("EMEINumber")
                        dsSave.Tables("tblConnection").Select("ConnectionID=" & sConnectionID)(0)("EMEINumber") = sEMEINumber
                        If dsSave.Tables("tblConnection").Columns.Contains("SIMSerialNumber") = False Then dsSave.Tables("tblConnection").Columns.Add("SIMSerialNumber")
                        dsSave.Tables("tblConnection").Select("ConnectionID=" & sConnectionID)(0)("SIMSerialNumber") = sSIMSerialNumber
                        If dsSave.Tables("tblConnection").Columns.Contains("TariffSupplierProductCode") = False Then dsSave.Tables("tblConnection").Columns.Add("TariffSupplierProductCode")
                        dsSave.Tables("tblConnection").Select("ConnectionID=" & sConnectionID)(0)("TariffSupplierProductCode") = sSupplierProductCode
                        Dim sServiceOptions As String = ""
                        For Each drConnCompo As DataRow In dsSave.Tables("tblConnectionComponent").Select("ConnectionID=" & sConnectionID)
                            ' Components of product type 4 add their supplier codes to
                            ' ServiceOptions. For example, codes "A1" and "B2" give "A1µB2µ", with
                            ' a trailing separator after each code.
                            If drConnCompo("ProductTypeID") = 4 Then
                                If cSession.dsCache IsNot Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                                    Dim drProductType As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & drConnCompo("ProductID"))
                                    If drProductType.Length > 0 Then
                                        sServiceOptions = sServiceOptions + drProductType(0)("IntegSupplierProductCode") + "µ"
                                    End If
                                End If
                            End If
                        Next
                        If dsSave.Tables("tblConnection").Columns.Contains("ServiceOptions") = False Then dsSave.Tables("tblConnection").Columns.Add("ServiceOptions")
                        dsSave.Tables("tblConnection").Select("ConnectionID=" & sConnectionID)(0)("ServiceOptions") = sServiceOptions
                    Next
                    'Show form to connect connections
                    Dim frmProgress As New frmRequestProgress(dsSave, strNonConnectedConnections)
                    ' The customer for the first sale order row is fetched from the web service
                    ' and handed to the dialog before it opens.
                    Dim drCustomer As DataRow = oWS.CustomerList(dsSave.Tables("tblSaleOrder").Rows(0)("CustomerID"), cSession.DealerCode).Tables("tblCustomer").Rows(0)
                    frmProgress.CustomerDatarow = drCustomer
                    ' The dialog performs the connection requests modally. Its two result lists
                    ' are read before Dispose.
                    frmProgress.ShowDialog()
                    Dim sSuccessfulConnection As List(Of String) = frmProgress.SuccessfulConnection
                    Dim sSuccessfulConnectionWithPhoneNumber As List(Of String) = frmProgress.SuccessfulConnPlusVendorTransactionID
                    frmProgress.Dispose()
                    If sSuccessfulConnectionWithPhoneNumber.Count > 0 Then
                        For Each sConnection As String In sSuccessfulConnectionWithPhoneNumber
                            ' Entries are "ConnectionID|value". For example, "15|ABC123" gives ID
                            ' 15, and ABC123 is written as both the vendor transaction ID and the
                            ' reference.
                            Dim iConnectionID As Integer = Convert.ToInt32(sConnection.Split("|")(0))
                            Dim drConnection As DataRow = mdsConnetedConnections.Tables("tblConnection").Select("ConnectionID =" & iConnectionID)(0)
                            drConnection("NetworkVendorTransactionID") = sConnection.Split("|")(1)
                            drConnection("Reference") = sConnection.Split("|")(1)
                            drConnection("bNetworkIntegConnectionSuccess") = True
                        Next
                    End If
                    Dim sSuccessfulConnections As New List(Of String)
                    If sSuccessfulConnection.Count > 0 Then
                        For Each sConnection As String In sSuccessfulConnection
                            Dim iConnectionID As Integer = Convert.ToInt32(sConnection.Split("|")(0))
                            Dim drConnection As DataRow = mdsConnetedConnections.Tables("tblConnection").Select("ConnectionID =" & iConnectionID)(0)
                            ' For a type 2 connection, a component whose product is type 1 in
                            ' dtProduct marks equipment as pending. When the connection has
                            ' components, it is also flagged as a successful integration.
                            If drConnection("ConnectionTypeID") = 2 Then
                                If dsSave.Tables("tblConnectionComponent") IsNot Nothing AndAlso dsSave.Tables("tblConnectionComponent").Rows.Count > 0 Then
                                    For Each drConnComponent As DataRow In dsSave.Tables("tblConnectionComponent").Select("ConnectionID=" & iConnectionID)
                                        Dim sNonSerializedProducts As DataRow() = dtProduct.Select("ProductID=" & drConnComponent("ProductID") & " And ProductTypeID = 1")
                                        If sNonSerializedProducts IsNot Nothing AndAlso sNonSerializedProducts.Length > 0 Then
                                            drConnection("bEquipmentPending") = True
                                        End If
                                    Next
                                    drConnection("bNetworkIntegConnectionSuccess") = True
                                End If
                            End If
                            ' When an entry carries a second part after the bar, that value
                            ' becomes the connection's phone number.
                            If sConnection.Split("|").Length > 1 Then
                                drConnection("PhoneNumber") = sConnection.Split("|")(1)
                                drConnection("bNetworkIntegConnectionSuccess") = True
                            End If
                            ' Records each successful connection ID so the clean-up loop below can
                            ' keep these rows.
                            sSuccessfulConnections.Add(iConnectionID)
                        Next
                    End If
                    Dim bNoUpdatesToDSSave As Boolean = False
                    For Each drCollected As DataRow In mdsConnetedConnections.Tables("tblConnection").Rows
                        ' Vendor-linked rows that the dialog did not report as successful are
                        ' deleted. Deleted rows are left out of the GetChanges call before
                        ' sending, so only connected rows reach the service.
                        If IIf(IsDBNull(drCollected("NetworkVendorTransactionID")), "", drCollected("NetworkVendorTransactionID")) <> "" Then
                            If sSuccessfulConnections.Contains(drCollected("ConnectionID")) = False Then
                                drCollected.Delete()
                                bNoUpdatesToDSSave = True
                            End If
                        End If
                    Next
                    If bNoUpdatesToDSSave = True Then
                        MessageBox.Show("Some connections are not connected", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

            ' An invoice is built into the same save unless a single invoice is used. For sale
            ' channel 4, it is also skipped when invoices are merged or invoicing happens after
            ' despatch.
            If bSingleInvoice = False Then
                If iSaleChannelID = 4 Then
                    If Not bInvoicesMerged And Not bInvoiceAfterDespatch Then
                        Dim dsInvoice As DataSet = CreateInvoiceToSaveWithinDespatchSave()
                        If Not dsInvoice Is Nothing Then
                            dsSave.Merge(dsInvoice)
                        End If
                    End If
                Else
                    Dim dsInvoice As DataSet = CreateInvoiceToSaveWithinDespatchSave()
                    If Not dsInvoice Is Nothing Then
                        dsSave.Merge(dsInvoice)
                    End If
                End If
            End If

            ' When the concurrency check reports a clash on the despatch reference and
            ' LastUpdated, nothing is sent. Returning Nothing from a Boolean function yields
            ' False.
            If CheckForConcurrencyIssue(ObjectType.Despatch, iDespatchID, dsSave.Tables("tblDespatch"), "Reference", "LastUpdated", "DespatchID", False) = True Then
                Return Nothing
            End If

            ' Batch selections and scan batch options are appended only when their flags are set.
            ' Both flags are cleared after a successful save.
            If mIsbatchSelect Then
                dsSave.Merge(mdtBatch)
            End If
            If mIsScanBatchOption Then
                dsSave.Merge(mdtScanBatchOption)
            End If

            sError = ""
            Dim bufSaveByte() As Byte = Nothing
            ' The full dsSave is compressed as the main payload.
            Dim bufIntegSaveByte() As Byte = IIf(dsSave Is Nothing, Nothing, CompressDataset(dsSave))
            ' Only added or modified integration rows are sent. When there are none, bufSaveByte
            ' stays Nothing.
            Dim dsIntegChages As DataSet = mdsConnetedConnections.GetChanges(DataRowState.Added Or DataRowState.Modified)
            If dsIntegChages IsNot Nothing Then
                bufSaveByte = CompressDataset(dsIntegChages)
            End If
            ' Both buffers go to the service with the despatch ID, site, employee and dealer.
            ' sError is cleared first so a message left from an earlier save is not read again.
            Dim dsReturn As DataSet = oWS.SaleDespatchSaveByte(bufIntegSaveByte, iDespatchID, bSave, 2, bufSaveByte, sError, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
            If bSave = True Then
                If mIsScanBatchOption = True Then
                    If Not dsReturn Is Nothing AndAlso dsReturn.Tables.IndexOf("tblDespatchScanErrors") > 0 Then
                        If dsReturn.Tables("tblDespatchScanErrors").Rows.Count > 0 Then
                            Dim bPopupWasShowing As Boolean = False
                            ' While the scan error window is open, the progress window is paused
                            ' by setting the abort flag. It is restarted on a new thread
                            ' afterwards only if it was running before.
                            If gbAbortPregressThread = False Then
                                bPopupWasShowing = True
                                gbAbortPregressThread = True
                            End If
                            Dim fw As New frmWebSaleMessage
                            fw.sText = "Some error(s) found."
                            fw.bIsWarning = False
                            fw.ShowGrid(dsReturn.Tables("tblDespatchScanErrors")) = True
                            fw.ShowDialog()
                            fw.Dispose()
                            If bPopupWasShowing = True Then
                                gbAbortPregressThread = False
                                gsProgressMessage = "Please wait..."
                                Dim oProgress As New Threading.Thread(New ThreadStart(AddressOf ShowProgressWindow))
                                oProgress.Start()
                                bPopupWasShowing = False
                            End If
                        End If
                    End If
                    mIsScanBatchOption = False
                End If
                ' The batch selection is sent until a save succeeds. A later save does not resend it
                ' unless a new selection is made.
                mIsbatchSelect = False
                ' The grid is unbound before dsDespatch is replaced with the returned data, so it
                ' does not stay bound to the old dataset.
                dgvDetails.DataSource = Nothing
                dsDespatch = dsReturn.Copy
                ' dsSavedInvoice is rebuilt from the invoice tables the service returned, and
                ' stays empty when none came back.
                If bSingleInvoice = False Then
                    dsSavedInvoice = New DataSet
                    If Not dsReturn.Tables("tblInvoice") Is Nothing Then
                        dsSavedInvoice.Merge(dsReturn.Tables("tblInvoice"))
                        If Not dsReturn.Tables("tblInvoice") Is Nothing Then
                            dsSavedInvoice.Merge(dsReturn.Tables("tblInvoiceDetail"))
                        End If
                    End If
                End If

            End If
            ' True only when the service reported success. The scan, batch and refresh steps above
            ' run only in that case.
            Return bSave


        Catch ex As Exception
            ' A concurrency violation while saving a despatch that has no ID yet closes any owned
            ' batch-select form, tells the user, closes this form and returns False. Any other
            ' exception is rethrown to the caller.
            If iDespatchID = Nothing AndAlso ex.Message.ToLower.Contains("db concurrency violation") Then
                bConcurrenceyWithDespatchNotCreated = True
                Dim frmOpnDespatch As New frmDespatchNBatchSelect
                ' Owned forms are matched by name against a new batch-select instance. The abort
                ' flag is cleared before closing the matching form and set again afterwards.
                For Each fr As Form In Me.OwnedForms
                    If frmOpnDespatch.Name = fr.Name Then
                        mCommon.gbAbortPregressThread = False
                        fr.Close()
                        Exit For
                    End If
                Next
                mCommon.gbAbortPregressThread = True
                mCommon.MsgBox("Same sale order has updated by another workstation. Please process the despatch again.", MsgBoxStyle.Critical, "salestar connect")
                Me.Close()
                Return Nothing
            Else
                Throw ex
            End If
        End Try
    End Function

    ''' <summary>
    ''' Resets dgvDetails to an empty, single-row-select, read-only layout. With AutoGenerateColumns
    ''' off, binding shows only the columns that are added to the grid explicitly.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            ' The shared styling is applied first, so the settings below take precedence over it.
            GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = True
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Any error is shown in a message box and is not passed on to the caller.
            dgvDetails.AutoGenerateColumns = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
