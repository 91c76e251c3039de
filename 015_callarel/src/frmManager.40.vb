' Handles supplier and network-integration work for the manager form: cancelling internet supplier
' orders, exporting backorder products to CSV, registering handset IMEI and SIM details for the
' sale orders ticked in the grid, recording each network transaction, and appending failures to a
' local log. SetIntegratedSupplierDetails fills mURL, mUserName and mPassWord, which
' CancelInternetOrder then sends with each cancel request. SetEquipment and
' SetEquipmentQueryStatus rebuild the service client on every call but create netAuth and serAuth
' only once, keeping them in fields for later calls. The equipment click handler coordinates with
' a separate progress-window thread through gbAbortPregressThread and mboolWaitResponse, joining
' that thread before it moves to the next row. Every network outcome is stored through
' SaveNetworkIntegTransaction.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.Threading
Imports Calritro.View.Common.cSession

Partial Public Class frmManager
    Inherits ReportPageBase

#Region " Public Teypes "

    'Private Types

#End Region

#Region "Member Variables"

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Returns True when there is no supplier reference to cancel or the service reports no error,
    ''' and sets mBSupplierRespond True only on those paths. It returns False, showing the reason,
    ''' when ErrorString is present or any exception occurs. It relies on mUserName, mPassWord and
    ''' mURL having been loaded by SetIntegratedSupplierDetails.
    ''' </summary>
    Private Function CancelInternetOrder(ByVal SaleOrderRef As String, ByVal SupplierOrderRef As String, ByVal SaleDate As DateTime) As Boolean
        Try
            'declare varibles
            Dim thwsCancelOrder As wsi.wsIntegration
            Dim llestrSupplierType As String
            Dim soapResult As wsi.SupplierRespond

            'assign value
            thwsCancelOrder = New wsi.wsIntegration
            ' The whole server path is uppercased before the replace, so the match works whatever
            ' case the stored path uses. For example, ".../WsMain.asmx" becomes
            ' ".../wsIntegration.ASMX", and the rest of the path stays uppercased.
            thwsCancelOrder.Url = cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")

            llestrSupplierType = "INTERNET"

            ' An empty supplier reference skips the service call and still counts as success. A
            ' Nothing reference throws here, and the Catch turns that into False.
            If Not SupplierOrderRef.Equals("") Then
                soapResult = New wsi.SupplierRespond
                soapResult = thwsCancelOrder.CancelOrder(SaleOrderRef.Trim, wsi.OrderType.SaleOrder, _
                                                         SupplierOrderRef, SaleDate, llestrSupplierType, mUserName, mPassWord, mURL, Calritro.View.Common.cSession.DealerCode)
                ' Any non-Nothing ErrorString, including an empty one, is treated as failure. In
                ' that case mBSupplierRespond keeps whatever value it had before.
                If soapResult.ErrorString Is Nothing = False Then
                    MsgBox(soapResult.ErrorString, MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If
            Me.mBSupplierRespond = True
            Return True
        Catch ex As Exception
            ' Only the exception path clears the flag; the ErrorString path above leaves it as it
            ' was.
            Me.mBSupplierRespond = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the address, password and login of the first SupplierOrdering process row into the
    ''' form fields. If the dataset or table is missing, the table has no rows, or no row matches,
    ''' iCount stays 0 or the match is empty and the fields keep their previous values.
    ''' </summary>
    Private Sub SetIntegratedSupplierDetails()
        Dim iCount As Integer
        If Not (EBusinessProcessList Is Nothing) AndAlso Not (EBusinessProcessList.Tables("tblEbusinessProcess") Is Nothing) Then
            iCount = EBusinessProcessList.Tables("tblEbusinessProcess").Rows.Count()
        End If
        If iCount > 0 Then
            ' Concatenating the enum puts its numeric value into the DataTable filter expression.
            Dim drowSupplierDetail() As DataRow = EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID =" & Calritro.View.Common.cSession.E_Business_Process_Types.SupplierOrdering)
            If drowSupplierDetail.Length > 0 Then
                ' A DBNull column becomes an empty string, so the later cancel call never receives
                ' DBNull for these fields.
                mURL = IIf(IsDBNull(drowSupplierDetail(0)("AddressToSend")) = True, "", drowSupplierDetail(0)("AddressToSend"))
                mPassWord = IIf(IsDBNull(drowSupplierDetail(0)("Password")) = True, "", drowSupplierDetail(0)("Password"))
                mUserName = IIf(IsDBNull(drowSupplierDetail(0)("LoginID")) = True, "", drowSupplierDetail(0)("LoginID"))
            End If
        End If
    End Sub

#End Region

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    ''' <summary>
    ''' The cursor is reset in Finally whether the dialog is cancelled, the export succeeds or the
    ''' export throws. Exceptions rethrown by ExportBackorderProducts are shown here.
    ''' </summary>
    Private Sub btnExportBackorderProducts_Click(sender As System.Object, e As System.EventArgs) Handles btnExportBackorderProducts.Click
        Try
            With SaveFileDialog
                ' The dialog starts in the folder that holds the running assembly.
                .InitialDirectory = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
                .Filter = "csv (*.csv)|*.csv"
                .FilterIndex = 0
                .RestoreDirectory = True
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim sPath As String = SaveFileDialog.FileName
                    ExportBackorderProducts(sPath)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Writes a header line of trimmed column names, then one comma-joined line per row of the
    ''' first returned table. DBNull values become empty fields, and all other values are written as
    ''' their ToString text with no quoting or escaping. Errors are passed up to the click handler.
    ''' </summary>
    Private Function ExportBackorderProducts(ByVal strPathtoSave As String) As Boolean
        Dim ostrFileName As String = ""
        Dim oDs As DataSet
        Dim strDelimiter As String
        Dim headers As String = ""
        Dim strValue As String
        Dim column As DataColumn
        Dim sysMainDrValue As DataRow
        FileIO.FileSystem.GetName(strPathtoSave)
        ' An existing file at the chosen path is moved to the recycle bin instead of being
        ' overwritten in place.
        If My.Computer.FileSystem.FileExists(strPathtoSave) Then
            My.Computer.FileSystem.DeleteFile(strPathtoSave, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        End If
        Dim sLine As String = ""
        Dim oStringBuilder As New System.Text.StringBuilder()
        'Create comma delimited row structure as 
        strDelimiter = ","
        ' The writer is opened before the Try, so an error opening the file goes straight to the
        ' caller. Once opened, the writer is always closed in Finally.
        Dim objWriter As New System.IO.StreamWriter(strPathtoSave)
        Try
            ' The search criteria come from the form's suspend-connection filter controls, so the
            ' export matches what those filters currently select.
            oDs = Common.oWS.BackorderProductsList(txtSuspendConnectionSORef.Text, txtSuspendConnectionCustomer.Text, cmbSuspendConnectionChannel.SelectedValue, txtSuspendConnectionPhoneNo.Text, txtSuspendConnectionRef.Text, Calritro.View.Common.cSession.DealerCode)
            For Each column In oDs.Tables(0).Columns
                headers = headers & Trim(column.ColumnName) & ","
            Next
            ' The trailing comma is cut off: columns A and B build "A,B," and "A,B" is written.
            ' With no columns at all, Substring gets a length of -1 and throws.
            objWriter.WriteLine(headers.Substring(0, headers.Length - 1))
            For Each sysMainDrValue In oDs.Tables(0).Rows
                strValue = ""
                For iCount As Integer = 0 To oDs.Tables(0).Columns.Count - 1
                    strValue = strValue + IIf(IsDBNull(sysMainDrValue(iCount)), "", sysMainDrValue(iCount).ToString()) + ","
                Next
                objWriter.WriteLine(strValue.Substring(0, strValue.Length - 1))
            Next
            ' The success message appears before the Finally block closes the file.
            MessageBox.Show("Successfully Exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' The exception is rethrown so the click handler can report it.
            Throw ex
        Finally
            If (Not objWriter Is Nothing) Then
                objWriter.Close()
            End If
        End Try

    End Function

    Private Sub pnlListConnections_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlListConnections.Paint

    End Sub

    ''' <summary>
    ''' Registers equipment for every ticked sale order, one row at a time, each under its own
    ''' progress thread. Afterwards it reloads the list and resets the UI state. Any exception is
    ''' logged to the text log and shown, and any rows not yet processed are skipped.
    ''' </summary>
    Private Sub btnSetEquipment_Click(sender As Object, e As EventArgs) Handles btnSetEquipment.Click

        Try
            ' A grid with no current cell is treated as having nothing selected.
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim bSelectStatus As Boolean
            ' This first pass over the grid only confirms that at least one row is ticked; the
            ' actual work reads the bound table below.
            For i As Integer = 0 To dgvDetails.RowCount - 1
                If dgvDetails.Rows(i).Cells("IsSelected").Value = True Then
                    bSelectStatus = True
                    Exit For
                End If
            Next

            If bSelectStatus = False Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The rows processed are those of dv.Table, in table order, so the view's sort and
            ' filter do not change which ticked rows are sent. A DataSource that is not a DataView
            ' fails the cast, and the Catch handles it.
            Dim dv As DataView = dgvDetails.DataSource
            If Not dv.Table Is Nothing Then
                If dv.Table.Rows.Count > 0 Then
                    For i As Integer = 0 To dv.Table.Rows.Count - 1
                        If dv.Table.Rows(i)("IsSelected") = True Then
                            ' Each DBNull column defaults to an empty string or 0. The
                            ' NetworkTrasactionID column supplies the vendor transaction ID passed
                            ' to SetEquipment.
                            Dim VendorTransactionID As String = IIf(dv.Table.Rows(i)("NetworkTrasactionID") Is System.DBNull.Value, "", dv.Table.Rows(i)("NetworkTrasactionID"))
                            Dim iNetworkID As Integer = IIf(dv.Table.Rows(i)("NetworkID") Is System.DBNull.Value, 0, dv.Table.Rows(i)("NetworkID"))
                            Dim iCustomerID As Integer = IIf(dv.Table.Rows(i)("CustomerID") Is System.DBNull.Value, 0, dv.Table.Rows(i)("CustomerID"))
                            Dim iConnectionID As Integer = IIf(dv.Table.Rows(i)("ConnectionID") Is System.DBNull.Value, 0, dv.Table.Rows(i)("ConnectionID"))
                            Dim iSaleOrderID As Integer = IIf(dv.Table.Rows(i)("SaleOrderID") Is System.DBNull.Value, 0, dv.Table.Rows(i)("SaleOrderID"))
                            Dim strQueryStatus As String = IIf(dv.Table.Rows(i)("RequestStatus") Is System.DBNull.Value, "", dv.Table.Rows(i)("RequestStatus"))
                            Dim strIMEI As String = IIf(dv.Table.Rows(i)("IMEINumber") Is System.DBNull.Value, "", dv.Table.Rows(i)("IMEINumber"))
                            Dim strSIMNumber As String = IIf(dv.Table.Rows(i)("SIMNumber") Is System.DBNull.Value, "", dv.Table.Rows(i)("SIMNumber"))
                            ' The flag is set just before the test, so the block runs for every
                            ' ticked row. SetEquipment and the failure branch below may clear it.
                            mboolWaitResponse = True
                            If mboolWaitResponse = True Then
                                'Prgoress bar thread starting from here 
                                'Boolean variable for working thread
                                gbAbortPregressThread = False
                                'Message to display on the progress(thread) line
                                gsProgressMessage = "Performing register handset..."
                                ' These shared fields configure the progress window before its
                                ' thread starts.
                                gbShowTPointLog = False
                                'Creating a thread object

                                Dim Progress As New Thread(AddressOf ShowProgressWindow)

                                'Inilizaing thread display
                                Progress.Start()

                                ' A failed row does not stop the loop; the remaining ticked rows
                                ' are still sent.
                                If Not SetEquipment(iNetworkID, iCustomerID, iConnectionID, VendorTransactionID, iSaleOrderID, strIMEI, strSIMNumber, strQueryStatus) Then
                                    gbAbortPregressThread = True
                                    mboolWaitResponse = False
                                End If
                                ' The abort flag is raised on success too, so the progress thread
                                ' for this row always ends before the next row starts.
                                gbAbortPregressThread = True
                                ' Its window closes on its next tick: under Mono, whose X connection both threads
                                ' share, the lists are reloaded only once its thread has ended.
                                Progress.Join()
                            End If
                            'Prgoress bar thread ending from here 
                        End If
                    Next
                End If
            End If

            ' The select-all box is cleared both before and after the list is reloaded and the
            ' state is redisplayed.
            chkSelectAll.Checked = False
            SearchClick()
            DisplayState(True, True)
            SelectCurrentStatus()
            Me.Cursor = Cursors.Default
            chkSelectAll.Checked = False
        Catch ex As Exception
            ' The failure goes to ThreeLog.txt through WriteToLog before the user sees it.
            WriteToLog("Set Equipment fails " & ex.Message.ToString())
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")

        End Try
    End Sub



    ''' <summary>
    ''' Reads the endpoint, resend count and credentials from the first e-business process row with
    ''' ID 11, then sends the IMEI and SIM for the vendor transaction. It saves the response. If
    ''' ErrorCode is 6, it polls QueryUpgradeStatus until ErrorCode is 8 or the attempts run out,
    ''' then saves again. It returns True on a non-error response, False on an error response or
    ''' exception, and Nothing when no process row exists.
    ''' </summary>
    Private Function SetEquipment(ByVal iNetworkID As Integer, ByVal iCustomerID As Integer, ByVal iConnectionID As Integer, ByVal strVendorTransactionID As String, ByVal iSaleOrderID As Integer, ByVal strIMEI As String, ByVal strSIMNumber As String, ByVal strQueryStatus As String)
        Try

            Dim oEquipment = New wsNetworkIntegration.Equipment()
            Dim dtrEbProcess() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
            Dim iResendAttempts As Integer 'Used to simulate resending the set equipment action if it fails
            If dtrEbProcess.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService()
                service.Url = dtrEbProcess(0)("AddressToSend").ToString()
                ' The text value is converted implicitly to Integer, so a non-numeric value throws
                ' and ends up as False in the Catch.
                iResendAttempts = dtrEbProcess(0)("ReSendAttempts").ToString()
                strWsTPointNetwrokServiceURL = dtrEbProcess(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = dtrEbProcess(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = dtrEbProcess(0)("Password").ToString()
            Else
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information)
                ' With no declared return type, leaving here returns Nothing rather than False.
                Exit Function
            End If

            'initializing the netAuth
            If netAuth Is Nothing Then
                ' netAuth is built only once, from the first row of tblNetworkIntegDetail, and is
                ' kept for all later calls. An empty table throws, and the Catch handles it.
                Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication()
                netAuth.UserName = ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                netAuth.Password = ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                netAuth.DealerCode = ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
            End If

            'initializing netAuth\SerAuth
            If serAuth Is Nothing Then
                ' serAuth takes the credentials from the process row read during the first call.
                ' Later calls reuse it even if those credentials change.
                serAuth = New wsNetworkIntegration.Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            'Setting and initising the eqipment object 
            oEquipment.TransactionID = strVendorTransactionID
            oEquipment.IMEI = strIMEI
            oEquipment.SIMSerial = strSIMNumber

            'Calling the SetEuipment function of networkintegration service to perform set equipment action
            Dim sbResponse As New wsNetworkIntegration.BusinessObjectOutOfUpgradeInfo()
            sbResponse = service.SetEquipment(1, oEquipment, serAuth, netAuth)
            If Not sbResponse Is Nothing Then
                If sbResponse.IsError = False Then
                    ' The first response is saved before any polling, so an ErrorCode 6 response
                    ' leads to two saved transactions: this one and the one after polling.
                    SaveNetworkIntegTransaction(iNetworkID, iCustomerID, iConnectionID, strVendorTransactionID, sbResponse.ErrorCode, iSaleOrderID, cNetworkIntegrationContractStatus.Register)

                    If sbResponse.ErrorCode = 6 Then
                        If iResendAttempts >= 0 Then
                            Dim i As Integer
                            ' The loop bound is evaluated once, so decrementing iResendAttempts
                            ' inside the loop does not shorten it. For example, ReSendAttempts 3
                            ' gives at most 3 queries after up to 15 seconds of waiting, and 0
                            ' gives none.
                            For i = 0 To iResendAttempts - 1

                                ' This sleep runs on the thread that handled the click, so the
                                ' form is blocked between queries while the separate progress
                                ' window keeps running.
                                Thread.Sleep(5000)
                                sbResponse = New wsNetworkIntegration.BusinessObjectOutOfUpgradeInfo()
                                sbResponse = service.QueryUpgradeStatus(1, strVendorTransactionID, serAuth, netAuth)
                                iResendAttempts = iResendAttempts - 1
                                If Not sbResponse Is Nothing Then
                                    If sbResponse.IsError = False Then
                                        ' ErrorCode 8 clears the connection's pending-equipment
                                        ' flag and stops polling early.
                                        If sbResponse.ErrorCode = 8 Then
                                            Common.oWS.UpdateEquipmentPendingStatus(iConnectionID, False, cSession.DealerCode)
                                            Exit For
                                        End If
                                    ElseIf Not sbResponse.Status Is Nothing AndAlso sbResponse.IsError = True Then
                                        gbAbortPregressThread = True
                                        mboolWaitResponse = False
                                        MsgBox(sbResponse.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                                        Return False
                                    End If
                                End If
                            Next
                        End If
                        ' Records the ErrorCode of the last response, which is 8 only if polling
                        ' reached it.
                        SaveNetworkIntegTransaction(iNetworkID, iCustomerID, iConnectionID, strVendorTransactionID, sbResponse.ErrorCode, iSaleOrderID, cNetworkIntegrationContractStatus.Register)
                    Else
                        SaveNetworkIntegTransaction(iNetworkID, iCustomerID, iConnectionID, strVendorTransactionID, sbResponse.ErrorCode, iSaleOrderID, cNetworkIntegrationContractStatus.Register)
                    End If
                    ' True is returned whether or not polling reached ErrorCode 8.
                    Return True
                Else
                    ' The message is shown only when Status is present; the result is False either
                    ' way.
                    If Not sbResponse.Status Is Nothing AndAlso sbResponse.IsError = True Then
                        gbAbortPregressThread = True
                        mboolWaitResponse = False
                        MsgBox(sbResponse.Status.ToString, MsgBoxStyle.Information, "calritro connect")
                    End If
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same configuration and authentication setup as SetEquipment, then makes a single
    ''' status query. Only a non-error response whose ErrorCode equals EquipmentStatus.SetOK saves
    ''' the transaction, clears the pending-equipment flag and returns True. Any other response
    ''' returns False without saving.
    ''' </summary>
    Private Function SetEquipmentQueryStatus(ByVal iNetworkID As Integer, ByVal iCustomerID As Integer, ByVal iConnectionID As Integer, ByVal strVendorTransactionID As String, ByVal iSaleOrderID As Integer)
        Try

            Dim oEquipment = New wsNetworkIntegration.Equipment()
            Dim dtrEbProcess() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
            Dim iResendAttempts As Integer 'Used to simulate resending the set equipment action if it fails
            If dtrEbProcess.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService()
                service.Url = dtrEbProcess(0)("AddressToSend").ToString()
                iResendAttempts = dtrEbProcess(0)("ReSendAttempts").ToString()
                strWsTPointNetwrokServiceURL = dtrEbProcess(0)("AddressToSend").ToString()
                strWsTPointNetwrokServiceUserName = dtrEbProcess(0)("LoginID").ToString()
                strWsTPointNetwrokServicePassword = dtrEbProcess(0)("Password").ToString()
            Else
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information)
                Exit Function
            End If

            'initializing the netAuth
            If netAuth Is Nothing Then
                Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(1, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication()
                netAuth.UserName = ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                netAuth.Password = ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                netAuth.DealerCode = ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
            End If

            'initializing netAuth\SerAuth
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If


            Dim sbResponse As New wsNetworkIntegration.BusinessObjectOutOfUpgradeInfo()
            sbResponse = service.QueryUpgradeStatus(1, strVendorTransactionID, serAuth, netAuth)
            If Not sbResponse Is Nothing Then
                If sbResponse.IsError = False And sbResponse.ErrorCode = wsNetworkIntegration.EquipmentStatus.SetOK Then
                    SaveNetworkIntegTransaction(iNetworkID, iCustomerID, iConnectionID, strVendorTransactionID, sbResponse.ErrorCode, iSaleOrderID, cNetworkIntegrationContractStatus.Register)
                    Common.oWS.UpdateEquipmentPendingStatus(iConnectionID, False, cSession.DealerCode)
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a one-row table of transaction fields and sends it to the web service with the dealer
    ''' code. It returns True only when the service returns a positive value, and returns False,
    ''' showing the message, on any exception.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal iNetworkID As Integer, ByVal iCustomerID As Integer, ByVal iConnectionID As Integer, ByVal strTransactionID As String, ByVal iNetworkStatus As Integer, ByVal iSaleOrderID As Integer, ByVal iTransactionType As Integer) As Boolean
        Try
            Dim odsNetworkIntegTransaction As New DataSet
            Dim dcNetworkTrasactionID As DataColumn
            Dim dcVendorTransactionID As DataColumn
            Dim dcNetworkID As DataColumn
            Dim dcTransactionType As DataColumn
            Dim dcCustomerID As DataColumn
            Dim dcConnectionID As DataColumn
            Dim dcNetworkStatus As DataColumn
            Dim dcLastUpdatedBy As DataColumn
            Dim dcSaleOrderID As DataColumn
            Dim dcPhoneNumber As DataColumn
            Dim drNetworkIntegTransactionr As DataRow
            odsNetworkIntegTransaction.Tables.Add(New DataTable("tblNetworkIntegTransaction"))

            dcNetworkTrasactionID = New DataColumn("NetworkTrasactionID")
            ' Every column is Int64 except SaleOrderID and PhoneNumber, which are Int32.
            ' PhoneNumber is never set, so it is always sent as DBNull.
            dcNetworkTrasactionID.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkTrasactionID)

            dcVendorTransactionID = New DataColumn("VendorTransactionID")
            dcVendorTransactionID.DataType = System.Type.GetType("System.String")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcVendorTransactionID)

            dcNetworkID = New DataColumn("NetworkID")
            dcNetworkID.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkID)

            dcTransactionType = New DataColumn("TransactionType")
            dcTransactionType.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcTransactionType)

            dcCustomerID = New DataColumn("CustomerID")
            dcCustomerID.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcCustomerID)

            dcConnectionID = New DataColumn("ConnectionID")
            dcConnectionID.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcConnectionID)

            dcNetworkStatus = New DataColumn("NetworkStatus")
            dcNetworkStatus.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkStatus)

            dcLastUpdatedBy = New DataColumn("LastUpdatedBy")
            dcLastUpdatedBy.DataType = System.Type.GetType("System.Int64")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcLastUpdatedBy)

            dcSaleOrderID = New DataColumn("SaleOrderID")
            dcSaleOrderID.DataType = System.Type.GetType("System.Int32")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcSaleOrderID)

            dcPhoneNumber = New DataColumn("PhoneNumber")
            dcPhoneNumber.DataType = System.Type.GetType("System.Int32")
            odsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcPhoneNumber)

            drNetworkIntegTransactionr = odsNetworkIntegTransaction.Tables(0).NewRow()
            drNetworkIntegTransactionr("NetworkTrasactionID") = -1
            drNetworkIntegTransactionr("VendorTransactionID") = strTransactionID
            drNetworkIntegTransactionr("TransactionType") = iTransactionType
            drNetworkIntegTransactionr("NetworkID") = iNetworkID
            drNetworkIntegTransactionr("CustomerID") = iCustomerID
            ' A ConnectionID of 0 or less is left as DBNull. A grid row whose ConnectionID was
            ' DBNull reaches this method as 0, so it is stored as DBNull again.
            If iConnectionID > 0 Then
                drNetworkIntegTransactionr("ConnectionID") = iConnectionID
            End If
            ' The callers pass the service response's ErrorCode as the network status.
            drNetworkIntegTransactionr("NetworkStatus") = iNetworkStatus
            ' Each record is stamped with the employee logged in to the current session.
            drNetworkIntegTransactionr("LastUpdatedBy") = cSession.LogedInEmployeeID
            drNetworkIntegTransactionr("SaleOrderID") = iSaleOrderID

            odsNetworkIntegTransaction.Tables(0).Rows.Add(drNetworkIntegTransactionr)

            If Not odsNetworkIntegTransaction.Tables(0) Is Nothing Then
                Dim iRetVal As Integer = Common.oWS.SaveNetworkIntegTransaction(odsNetworkIntegTransaction, cSession.DealerCode)
                If iRetVal > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends a CRLF followed by the message to ThreeLog.txt in the application's startup folder,
    ''' creating the file if it does not exist. Because every entry starts with CRLF, a new file
    ''' begins with a blank line. Errors are shown rather than thrown, and the writer is always
    ''' closed.
    ''' </summary>
    Private Sub WriteToLog(ByVal MessageText As String)
        'write to 3 log 
        Dim sw As System.IO.StreamWriter = Nothing
        Dim allTexts As String = ""

        Try
            Dim LogPath As String
            LogPath = System.Windows.Forms.Application.StartupPath.ToString & "\ThreeLog.txt"
            If System.IO.File.Exists(LogPath) Then
                sw = System.IO.File.AppendText(LogPath)
            Else
                sw = System.IO.File.CreateText(LogPath)
            End If
            ' For example, "Set Equipment fails timeout" is written as CRLF followed by that text,
            ' with no trailing line break.
            allTexts = allTexts & vbCrLf & MessageText
            sw.Write(allTexts)
            sw.Flush()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            If Not sw Is Nothing Then sw.Close()
            sw = Nothing
        End Try
    End Sub

End Class
