' Adds three pieces to the manager form: a cached employee-name lookup, a reader for one system
' setting flag, and the click handler that opens a sale's connection screen. The handler reads the
' selected sale order's IDs from the grid according to the department function in the button's
' Tag, resolves a stock site and VAT values through GetStockSite, and picks a screen right by
' sales channel. It then builds a channel-specific dialog from the sale order dataset fetched
' through oWS and shows it modally. An OK result reruns the search that matches the Tag. cSession
' supplies credentials, dealer code and cached lookup and setting datasets, and oWS carries the
' authentication header set before its calls; Option Compare Text makes the file's VB string
' comparison operators case-insensitive.
Option Compare Text

Imports System.Web.Services.Protocols
Imports Calritro.View.Common

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' The lookups are loaded at most once per session: the web service is called only while
    ''' cSession.SaleDespatchLookups is Nothing, and every later call reads the cache. The name is
    ''' built as FirstName, a space, then LastName, with DBNull parts dropped. For example, "Ann"
    ''' and DBNull gives "Ann " with a trailing space, and DBNull and "Lee" gives "Lee".
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim EmployeeFullName As String
        Dim dr As DataRow
        If cSession.SaleDespatchLookups Is Nothing Then
            ' The header object gets the session's user name and password and is set on the proxy
            ' before the request, so the lookup call is sent with those credentials.
            Dim oCalritroAuthentication As New ws.cCalritroAuthentication
            Dim rawdata() As Byte
            Dim ulen As Integer

            Try
                oCalritroAuthentication.UserName = cSession.UserName
                oCalritroAuthentication.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oCalritroAuthentication
                ' The service returns the lookup DataSet as compressed bytes for this dealer and
                ' workstation, and DecompressDataSet turns them back into a DataSet.
                rawdata = oWS.SaleDespatchLookupList(cSession.DealerCode, cSession.LogedInWorkstationID)
                ' The cache is assigned only after a successful download and decompression, so a
                ' failed attempt leaves it Nothing and the next call tries again.
                cSession.SaleDespatchLookups = DecompressDataSet(rawdata, ulen)

            Catch soapex As SoapException
                ' SOAP faults are told apart only by their message text. A fault matching neither
                ' text shows no message, but still leaves the function.
                If soapex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Leaving here without assigning a result returns Nothing, not "", so callers can
                ' see a failed load as Nothing and an unknown employee as an empty string.
                Exit Function
            Catch ex As Exception
                ' Any non-SOAP failure, such as a decompression error, goes to the caller and the
                ' cache stays unset.
                Throw ex
            End Try
        End If
        ' Rows.Find relies on tblEmployee having EmployeeID as its primary key. An employee the
        ' cached lookups lack, such as one added after they were loaded, gives an empty name.
        dr = cSession.SaleDespatchLookups.Tables("tblEmployee").Rows.Find(EmployeeID)
        If dr Is Nothing Then Return ""
        EmployeeFullName = IIf(IsDBNull(dr.Item("FirstName")), "", dr.Item("FirstName") & " ") & _
                           IIf(IsDBNull(dr.Item("LastName")), "", dr.Item("LastName"))
        Return EmployeeFullName
    End Function

    ''' <summary>
    ''' Reads the setting row with SystemSettingID 38 from the cached settings. A missing table, a
    ''' missing row or a DBNull value all give True. A value present gives that value converted to
    ''' Boolean. Any exception, including a Value that cannot be converted or SystemSettings being
    ''' Nothing, shows a message and gives False. So a row holding False is the only non-failing way
    ''' to get False.
    ''' </summary>
    Private Function CheckCompleteInvoiceWithourPrint() As Boolean
        Try
            Dim bCompleteInvoiceWithourPrint As Boolean = False

            ' AndAlso stops the Select from running on a table that does not exist.
            Dim bCompleteInvoiceWithourPrintSettingExist As Boolean = _
                     Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso _
                     cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38").Length() > 0

            If bCompleteInvoiceWithourPrintSettingExist Then
                ' IIf evaluates both branches, so Value is read even when it is DBNull. Only the
                ' chosen branch is converted to Boolean on assignment.
                bCompleteInvoiceWithourPrint = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value")), _
                                                   True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value"))
            Else
                'defalut all sales should complete with out printing 
                bCompleteInvoiceWithourPrint = True
            End If

            Return bCompleteInvoiceWithourPrint

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Tag on the button decides how the row is chosen, which ConnectionStatus the dialog opens
    ''' with, and which search is rerun afterwards. Every Exit Sub inside the Try skips the closing
    ''' DisplayState and SelectCurrentStatus calls, so the screen is only refreshed on paths that
    ''' run to the end.
    ''' </summary>
    Private Sub btnConnectionWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionWizard.Click
        Try
            Dim bVatExempted As Boolean
            Dim decVatPercentage As Decimal
            Dim decVatRate As Decimal
            Dim ConnectionStatus As ConnectionStatus
            Dim Customer As String
            Dim SaleOrderReference As String
            Dim SaleRedirect As frmBase
            Dim SaleScreenRight As SaleScreenRight

            Dim iVatPercentage As Boolean
            Dim bEdit As Boolean
            Dim dsSaleOrder As DataSet
            Dim dtConnection, dtProof, dtCreditCheck, dtConnectionCommission, dtConnectionComponentCommission As DataTable
            Dim dtConnectionComponent, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderMem, dtSaleOrderItem, dtInventoryAudit, dtInventoryAuditDetail, _
            dtCreditCheckSetting, dtInsurance, dtProofConnection, dtProofCustomer As DataTable
            Dim bAddCheck As DataColumn
            Dim dvStock As DataView
            Dim iSaleOrderID As Integer
            Dim iConnectionID As Integer
            Dim SaleOrderChannelID As SaleOrderChannel
            Dim iCustomerID As Integer
            Dim iStockSiteID As Integer
            Dim bm As CurrencyManager
            Dim dr As DataRow
            Dim drConnection As DataRow
            Dim iMainConnectionID As Integer
            Dim dr1 As DataRow
            Dim iConnectionDefinitionID As Integer
            Dim ConnectionIDss() As Integer
            Dim i As Integer
            Dim drConnection1 As DataRow()
            Dim bWithoutVat As Boolean
            Dim dsCustomer As DataSet


            ' Without a current cell there is no selection to act on. The same check also covers
            ' an unbound or empty grid before the DataSource cast below.
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The grid's DataSource must be a DataView, because the cast is implicit and a
            ' different source type would raise an exception caught at the bottom.
            dvStock = dgvDetails.DataSource
            If Not dvStock.Table Is Nothing Then
                If dvStock.Table.Rows.Count > 0 Then

                    ' Three department functions need exactly one row ticked in the boolean
                    ' IsSelected column, which is used directly as the filter expression. All
                    ' other Tags take the row under the binding cursor instead.
                    Select Case CType(btnConnectionWizard.Tag, CompanyDepartmentFunction)
                        Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                            ' Each Select call rebuilds the same one-row result, and index 0 is
                            ' that row. Zero ticks or two or more ticks end the click with a
                            ' message.
                            If dvStock.Table.Select("IsSelected").Length() = 1 Then
                                iSaleOrderID = dvStock.Table.Select("IsSelected")(0)("SaleOrderID")
                                iConnectionID = dvStock.Table.Select("IsSelected")(0)("ConnectionID")
                                SaleOrderChannelID = dvStock.Table.Select("IsSelected")(0)("ChannelID")
                                iCustomerID = dvStock.Table.Select("IsSelected")(0)("CustomerID")
                                SaleOrderReference = dvStock.Table.Select("IsSelected")(0)("SaleOrderRef")
                                Customer = dvStock.Table.Select("IsSelected")(0)("CustomerName")
                            Else
                                MsgBox("Please select a single connection.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        Case CompanyDepartmentFunction.Suspended_Connections
                            If dvStock.Table.Select("IsSelected").Length() = 1 Then
                                iSaleOrderID = dvStock.Table.Select("IsSelected")(0)("SaleOrderID")
                                iConnectionID = dvStock.Table.Select("IsSelected")(0)("ConnectionID")
                                SaleOrderChannelID = dvStock.Table.Select("IsSelected")(0)("ChannelID")
                                iCustomerID = dvStock.Table.Select("IsSelected")(0)("CustomerID")
                                SaleOrderReference = dvStock.Table.Select("IsSelected")(0)("SaleOrderRef")
                                ' The suspended list names its customer column Customer, while the
                                ' pending list uses CustomerName. The equipment case reads no
                                ' customer name at all, so Customer stays Nothing there.
                                Customer = dvStock.Table.Select("IsSelected")(0)("Customer")
                            Else
                                MsgBox("Please select a single connection.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        Case CompanyDepartmentFunction.Equipment_Pending
                            If dvStock.Table.Select("IsSelected").Length() = 1 Then
                                iSaleOrderID = dvStock.Table.Select("IsSelected")(0)("SaleOrderID")
                                iConnectionID = dvStock.Table.Select("IsSelected")(0)("ConnectionID")
                                SaleOrderChannelID = dvStock.Table.Select("IsSelected")(0)("ChannelID")
                                iCustomerID = dvStock.Table.Select("IsSelected")(0)("CustomerID")
                                SaleOrderReference = dvStock.Table.Select("IsSelected")(0)("SaleOrderRef")
                            Else
                                MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        Case Else
                            'not selected by clicks, using cursor position
                            bm = BindingContext(dvStock)
                            ' The CurrencyManager's Current is the row under the grid cursor,
                            ' whether or not it is ticked. SaleOrderRef and the customer name are
                            ' not read on this path.
                            iSaleOrderID = CType(bm.Current, DataRowView)("SaleOrderID")
                            iConnectionID = CType(bm.Current, DataRowView)("ConnectionID")
                            SaleOrderChannelID = CType(bm.Current, DataRowView)("ChannelID")
                            iCustomerID = CType(bm.Current, DataRowView)("CustomerID")
                    End Select
                    ' The VAT rate, percentage and exemption passed here are later given to the
                    ' wizards. A stock site of zero or less ends the click with nothing opened.
                    iStockSiteID = GetStockSite(SaleOrderChannelID, decVatRate, decVatPercentage, iVatPercentage, bVatExempted)
                    If iStockSiteID <= 0 Then Exit Sub

                    ' Tags not listed here, including every Tag that reached the cursor branch
                    ' above, leave ConnectionStatus at its default value of 0.
                    Select Case CType(btnConnectionWizard.Tag, CompanyDepartmentFunction)
                        Case CompanyDepartmentFunction.Sale_PackNumberPending
                            ConnectionStatus = ConnectionStatus.PACNumberPending
                        Case CompanyDepartmentFunction.Sale_ProofsPending
                            ConnectionStatus = ConnectionStatus.ProofPending
                        Case CompanyDepartmentFunction.Sale_CreditCheckPending
                            ConnectionStatus = ConnectionStatus.CreditCheckPending
                        Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                            ConnectionStatus = ConnectionStatus.PendingConnection
                        Case CompanyDepartmentFunction.Suspended_Connections
                            ConnectionStatus = ConnectionStatus.PendingConnection
                        Case CompanyDepartmentFunction.Equipment_Pending
                            ConnectionStatus = ConnectionStatus.PendingConnection
                    End Select


                    ' A row with no sale order (ID 0 or less) opens nothing and only gets the
                    ' final refresh.
                    If iSaleOrderID > 0 Then ' sales in progress

                        ' While the session flag says sales data is being refreshed, no sale
                        ' screen is opened, so the dialog does not start on data about to be
                        ' replaced.
                        If cSession.bRefreshDataAfterSaleInProgress = True Then
                            MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If

                        ' A channel outside these six leaves SaleScreenRight at its default value
                        ' before the permission check.
                        Select Case SaleOrderChannelID
                            Case SaleOrderChannel.ExternalCallCentre
                                SaleScreenRight = callarel.SaleScreenRight.ExternalCallCentre
                            Case SaleOrderChannel.CallCentre
                                SaleScreenRight = callarel.SaleScreenRight.CallCentre
                            Case SaleOrderChannel.Retail
                                SaleScreenRight = callarel.SaleScreenRight.Retail
                            Case SaleOrderChannel.B2B
                                SaleScreenRight = callarel.SaleScreenRight.B2B
                            Case SaleOrderChannel.Distribution
                                SaleScreenRight = callarel.SaleScreenRight.Distribution
                            Case SaleOrderChannel.Internet
                                SaleScreenRight = callarel.SaleScreenRight.Internet
                        End Select
                        If Not EmployeeAccessPermited(SaleScreenRight, True) Then Exit Sub
                        If Not IsDefaultLocationExist() Then
                            MsgBox(GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Sub
                        End If
                        ' B2B orders on the connection-pending or suspended lists open
                        ' frmB2BConnecting with only ID, reference and customer name, and skip the
                        ' sale order download entirely.
                        If SaleOrderChannelID = SaleOrderChannel.B2B And CInt(btnConnectionWizard.Tag) = CompanyDepartmentFunction.CustomerService_ConnectionPending Then
                            SaleRedirect = New frmB2BConnecting(iSaleOrderID, SaleOrderReference, Customer)
                        ElseIf SaleOrderChannelID = SaleOrderChannel.B2B And CInt(btnConnectionWizard.Tag) = CompanyDepartmentFunction.Suspended_Connections Then
                            SaleRedirect = New frmB2BConnecting(iSaleOrderID, SaleOrderReference, Customer)
                        Else
                            ' One call returns every table the wizards need for this sale order,
                            ' looked up by name below. A table missing from the result gives
                            ' Nothing for that variable.
                            dsSaleOrder = oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)


                            dtConnection = dsSaleOrder.Tables("tblConnection")
                            dtConnectionComponent = dsSaleOrder.Tables("tblConnectionComponent")
                            dtSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                            dtSaleOrderDetail = dsSaleOrder.Tables("tblSaleOrderDetail")
                            ' Copy duplicates both schema and rows, so dtSaleOrderMem can be
                            ' edited without touching dtSaleOrderDetail. The bDeleted column is
                            ' added only to the copy, and its default of 0 fills the existing
                            ' rows.
                            dtSaleOrderMem = dtSaleOrderDetail.Copy

                            bAddCheck = New DataColumn
                            bAddCheck.ColumnName = "bDeleted"
                            bAddCheck.DataType = System.Type.GetType("System.Byte")
                            bAddCheck.DefaultValue = 0
                            dtSaleOrderMem.Columns.Add(bAddCheck)
                            dtSaleOrderItem = dsSaleOrder.Tables("tblSaleOrderItem")
                            dtInventoryAudit = dsSaleOrder.Tables("tblInventoryAudit")
                            dtInventoryAuditDetail = dsSaleOrder.Tables("tblInventoryAuditDetail")
                            dtInsurance = dsSaleOrder.Tables("tblInsurance")
                            dtProof = dsSaleOrder.Tables("tblProof")
                            dtProofConnection = dsSaleOrder.Tables("tblProofConnection")
                            dtProofCustomer = dsSaleOrder.Tables("tblProofCustomer")
                            dtCreditCheck = dsSaleOrder.Tables("tblCreditCheck")
                            dtCreditCheckSetting = dsSaleOrder.Tables("tblCv2AvsCheckResult")

                            ' Only B2B orders load the component commission table; for other
                            ' channels the variable stays Nothing when passed to the wizard.
                            If SaleOrderChannelID = SaleOrderChannel.B2B Then
                                dtConnectionComponentCommission = dsSaleOrder.Tables("tblConnectionComponentCommission")
                            End If

                            ' The status decides bEdit. Statuses 1 and 2 are editable, and 4, 6
                            ' and 7 are not. Status 3 is editable only with no FirstDespatchID and
                            ' no live detail row with any picked, dispatched or cancelled
                            ' quantity. Any other status, such as 5, leaves bEdit False. Each
                            ' wizard receives the negation of bEdit.
                            Dim iSaleOrderStatusID = dtSaleOrder.Rows(0)("SaleOrderStatusID")
                            Dim bUnDispatched As Boolean = False
                            Select Case iSaleOrderStatusID
                                Case 1
                                    bEdit = True ' sale is not colt completed
                                Case 2
                                    bEdit = True  ' sale is not colt completed
                                Case 3
                                    If dtSaleOrder.Rows(0)("FirstDespatchID") > 0 Then
                                        bEdit = False
                                    Else
                                        'check the warehouse dispatching has occured
                                        For Each dr In dtSaleOrderDetail.Rows
                                            ' Rows that are Deleted or Detached are skipped,
                                            ' because reading their current field values would
                                            ' throw.
                                            If Not (dr.RowState = DataRowState.Deleted Or dr.RowState = DataRowState.Detached) Then
                                                ' For example, with status 3, FirstDespatchID 0 and
                                                ' detail quantities 0/0/0 then 0/2/0, the first row
                                                ' sets bEdit True. The second row sets it False and
                                                ' stops the loop, so one touched row decides the
                                                ' result.
                                                If dr("PickListQty") > 0 Or dr("DispatchedQty") > 0 Or dr("CanceledQty") > 0 Then
                                                    bEdit = False
                                                    bUnDispatched = True
                                                    Exit For
                                                Else
                                                    bEdit = True
                                                End If
                                            End If
                                        Next
                                    End If
                                Case 4, 6, 7
                                    bEdit = False
                            End Select
                            'end of status completed issues

                            Select Case SaleOrderChannelID
                                Case SaleOrderChannel.CallCentre, SaleOrderChannel.ExternalCallCentre, SaleOrderChannel.Internet
                                    ' dsCustomer is still Nothing when the wizard is built. When
                                    ' the row has a customer, the customer is fetched afterwards
                                    ' and its first row is handed in through SaleCustomer(True),
                                    ' which needs the search to return at least one row.
                                    SaleRedirect = New frmCallCentreConnectionWizard(ConnectionStatus, iStockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionCommission, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomer, dtCreditCheck, dtSaleOrderMem, dtInventoryAudit, dtInventoryAuditDetail, iConnectionID, IIf(bEdit, False, True), decVatRate, decVatPercentage, SaleOrderChannelID, bVatExempted, 0)

                                    If iCustomerID > 0 Then
                                        Dim oCalritroAuthentication As New ws.cCalritroAuthentication
                                        oCalritroAuthentication.UserName = cSession.UserName
                                        oCalritroAuthentication.Password = cSession.Password
                                        oWS.cCalritroAuthenticationValue = oCalritroAuthentication

                                        dsCustomer = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                                        CType(SaleRedirect, frmCallCentreConnectionWizard).SaleCustomer(True) = dsCustomer.Tables(0).Rows(0)
                                    End If
                                Case SaleOrderChannel.Retail
                                    ' A VB array bound is its upper index, so this array has one
                                    ' slot more than the ticked rows. i starts at 0 on this path
                                    ' and counts the slots actually filled.
                                    Dim iConnectionIDs(dvStock.Table.Select("IsSelected").Length()) As Integer
                                    For Each dr In dvStock.Table.Select("IsSelected")
                                        iConnectionIDs.SetValue(dr("ConnectionID"), i)
                                        i += 1
                                    Next
                                    ' All connections of the order must be ticked. For example, an
                                    ' order with three connections and two ticks gives i = 2, not
                                    ' 3, so the message is shown.
                                    If i = dtConnection.Rows.Count Then
                                        SaleRedirect = New frmConnectionView
                                        SaleRedirect.CalritroOwner = Me
                                        CType(SaleRedirect, frmConnectionView).ConnectionIDs = iConnectionIDs
                                    Else
                                        MsgBox("Please select all connections of the sale order.", MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If

                                Case SaleOrderChannel.B2B

                                    If CInt(btnConnectionWizard.Tag) <> CompanyDepartmentFunction.CustomerService_ConnectionPending Then


                                        'Customer Service Department
                                        'B2BConnectionWizard
                                        drConnection = dtConnection.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
                                        ' Above, the selected connection is found among current
                                        ' rows. A null MainConnectionID is treated as 0, matching
                                        ' the isnull(MainConnectionID,0) filter below.
                                        iMainConnectionID = IIf(IsDBNull(drConnection("MainConnectionID")), 0, drConnection("MainConnectionID"))
                                        iConnectionDefinitionID = drConnection("ConnectionDefinitionID")
                                        ' Siblings are connections sharing the selected one's main
                                        ' connection and definition, and the selected connection
                                        ' is among them. For example, MainConnectionID null and
                                        ' definition 5 gathers every current connection with no
                                        ' main connection and definition 5.
                                        drConnection1 = dtConnection.Select("isnull(MainConnectionID,0) =" & iMainConnectionID & " and ConnectionDefinitionID =" & iConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                                        ' The array grows by one slot per sibling: the first match
                                        ' creates a one-element array, and each later match adds
                                        ' one slot while keeping the earlier IDs.
                                        For Each dr1 In drConnection1
                                            If ConnectionIDss Is Nothing Then
                                                ReDim ConnectionIDss(0)
                                            Else
                                                ReDim Preserve ConnectionIDss(ConnectionIDss.GetUpperBound(0) + 1)
                                            End If
                                            ConnectionIDss(ConnectionIDss.Length - 1) = dr1("ConnectionID")
                                        Next

                                        ' A DBNull bWithoutVat is read as False.
                                        bWithoutVat = IIf(IsDBNull(dtSaleOrder.Rows(0)("bWithoutVat")), 0, dtSaleOrder.Rows(0)("bWithoutVat"))

                                        ' As with the call centre wizard, dsCustomer is Nothing at
                                        ' construction and the customer row is set afterwards when
                                        ' the sale has a customer ID.
                                        SaleRedirect = New frmB2BConnectionWizard(bWithoutVat, ConnectionStatus, iStockSiteID, bVatExempted, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionCommission, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtSaleOrderMem, ConnectionIDss, False, iMainConnectionID, iConnectionDefinitionID, IIf(bEdit, False, True), dsCustomer, decVatRate, decVatPercentage, dtInventoryAudit, dtInventoryAuditDetail, 0, False, 0, 0D)

                                        If iCustomerID > 0 Then
                                            Dim oCalritroAuthentication As New ws.cCalritroAuthentication
                                            oCalritroAuthentication.UserName = cSession.UserName
                                            oCalritroAuthentication.Password = cSession.Password
                                            oWS.cCalritroAuthenticationValue = oCalritroAuthentication

                                            dsCustomer = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                                            CType(SaleRedirect, frmB2BConnectionWizard).SaleCustomer = dsCustomer.Tables(0).Rows(0)
                                        End If
                                    End If
                            End Select
                        End If
                        SaleRedirect.CalritroOwner = Me
                        SaleRedirect.StartPosition = FormStartPosition.CenterScreen

                        ' Only the plain CallCentre channel sets stock auto-allocation, keyed by
                        ' the logged-in site. It is True whenever the channel's
                        ' bConnectAfterDispatching is False, whatever bSaleStockAutoAllocate
                        ' holds. It is False when connecting after dispatch, or when the channel
                        ' row is not found in m_dsChannel1.
                        If SaleOrderChannelID = SaleOrderChannel.CallCentre Then
                            Dim drChannel() As DataRow
                            Dim bSaleStockAutoAllocation As Boolean
                            drChannel = m_dsChannel1.Tables("tblChannel").Select("ChannelID = " & CInt(SaleOrderChannelID))
                            If drChannel.Length > 0 Then
                                If drChannel(0)("bConnectAfterDispatching") = False AndAlso drChannel(0)("bSaleStockAutoAllocate") = True Then
                                    bSaleStockAutoAllocation = True
                                ElseIf drChannel(0)("bConnectAfterDispatching") = False AndAlso drChannel(0)("bSaleStockAutoAllocate") = False Then
                                    bSaleStockAutoAllocation = True
                                Else
                                    bSaleStockAutoAllocation = False
                                End If
                            Else
                                bSaleStockAutoAllocation = False
                            End If
                            CType(SaleRedirect, frmCallCentreConnectionWizard)(cSession.LogedInSiteID) = bSaleStockAutoAllocation
                        End If
                        ' bCreditCheckQuery is a form-level flag used once: it is passed to the
                        ' wizard and then cleared, so later opens do not inherit it.
                        If bCreditCheckQuery Then
                            CType(SaleRedirect, frmCallCentreConnectionWizard).bCreditCheckQueryOperationSucess = True
                            bCreditCheckQuery = False
                        End If
                        ' ShowDialog blocks until the dialog closes, and its result is kept before
                        ' the dialog is detached from this form and disposed.
                        Dim dlgret As DialogResult = SaleRedirect.ShowDialog()
                        SaleRedirect.CalritroOwner = Nothing
                        SaleRedirect.Dispose()
                        ' Only an OK result reloads the state list and reruns a search.
                        ' Equipment_Pending and Tags not listed get no search rerun here.
                        If dlgret = Windows.Forms.DialogResult.OK Then
                            Me.ListState() 'Refresh processes after sale has occured 
                            Me.lvwState.Items.Clear()
                            Me.DisplayState(True, True)
                            Select Case CType(btnConnectionWizard.Tag, CompanyDepartmentFunction)
                                Case CompanyDepartmentFunction.Sale_PackNumberPending
                                    PACNumberPendingConnectionSearch(ConnectionStatus.PACNumberPending)
                                Case CompanyDepartmentFunction.Sale_ProofsPending
                                    ProofPendingConnectionSearch(ConnectionStatus.ProofPending)
                                Case CompanyDepartmentFunction.Sale_CreditCheckPending
                                    CreditCheckPendingConnectionSearch(ConnectionStatus.CreditCheckPending)
                                Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                                    ConnectionPendingConnectionSearch(ConnectionStatus.PendingConnection)
                                Case CompanyDepartmentFunction.Suspended_Connections
                                    ListSuspendedConnections()
                            End Select
                        End If
                    End If
                End If
            End If
            ' Reached by every path that does not exit early, including rows without a sale order
            ' and dialogs closed without OK.
            DisplayState(True, True)
            Me.SelectCurrentStatus()
        Catch ex As Exception
            ' Any failure in the handler, such as a failed web call or a missing column, ends as a
            ' message box, and the form stays open.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
End Class
