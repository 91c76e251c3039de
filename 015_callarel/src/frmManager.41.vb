' Runs the manager screen's actions on the sale order grid (dgvDetails): credit check status
' queries, loading summary counts and lookup lists, sale order searches, despatch collection,
' proof review options and repair order updates. Most handlers read the selected or flagged rows
' from the DataView bound to dgvDetails and call a web service through Common.oWS or
' Common.oWsRepairOrderAPI. After a change they refresh the grid and counts with
' DisplayState(True, True) and SelectCurrentStatus, so those calls must come after the service
' update succeeds. Each handler catches its own exceptions and shows them in a message box, so a
' failing service call never leaves the form.
Option Compare Text

Imports Calritro.View.Common
Imports Common = Calritro.View.Common

Imports Microsoft.Office.Interop
Imports Salestar.PDFGenarator
Imports BelraTix
Imports System.Math
Imports System.Drawing.Printing

Imports Calritro.View.Common.wsSaleService
Imports System.Drawing.Drawing2D

Partial Public Class frmManager
    Inherits ReportPageBase

    '----------------new 30112011

    '----------------- Form Functionality-----------------
    'display a list of available fields in the Summary Form
    '-----------------------------------------------------
#Region "Status Update"
#End Region

#Region "Credit check"

    ''' <summary>
    ''' The button's Tag holds the CompanyDepartmentFunction now being shown, so one button runs
    ''' either a credit check status query or the connection step. Any other function skips both and
    ''' only refreshes the display.
    ''' </summary>
    Private Sub btn_QueryStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_QueryStatus.Click
        Try
            ' With no current cell there is no sale order to query, so the handler stops before
            ' reading the bound view.
            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim currentFunction As CompanyDepartmentFunction = CType(btn_QueryStatus.Tag, CompanyDepartmentFunction)
            If currentFunction = CompanyDepartmentFunction.Sale_CreditCheckPending Then
                Dim myDataView As DataView = dgvDetails.DataSource
                If Not myDataView.Table Is Nothing Then
                    Dim myCurrencyManager As CurrencyManager = BindingContext(myDataView)
                    ' Orders without a network transaction ID were never sent to the network, so
                    ' there is nothing to query and the progress window is never shown.
                    Dim strNetWorkTrasactionID As String = CType(myCurrencyManager.Current, DataRowView).Item("NetworkTrasactionID")

                    If strNetWorkTrasactionID.Length > 0 Then
                        '----for network integration
                        mboolWaitResponse = True

                        If mboolWaitResponse Then
                            ' The abort flag is cleared before the progress thread starts;
                            ' otherwise the window could see a leftover True from an earlier run
                            ' and close at once.
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Performing query operation..."
                            ' The progress window runs on its own thread so it can draw while
                            ' CreditCheck blocks this UI thread on the web service call.
                            Dim oSplashProgress As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            oSplashProgress.Start()

                            If Not CreditCheck() Then
                                mCommon.gbAbortPregressThread = True
                                mboolWaitResponse = False
                            End If
                            ' The flag is raised again whatever CreditCheck returns, so the
                            ' progress window is asked to close in both cases.
                            mCommon.gbAbortPregressThread = True
                        End If

                    End If
                End If
                '----------------------------------------------------------------------------------------- End
            ElseIf currentFunction = CompanyDepartmentFunction.CustomerService_ConnectionPending Then
                tsmiConnect_Click(Nothing, Nothing)
            End If
            ' Counts and the status list are refreshed after either branch, since the query or
            ' connection may have moved the order to another status.
            DisplayState(True, True)
            SelectCurrentStatus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
        End Try

    End Sub
    '-------------------------------------------------------------------------- start 30112011
    Private Function CreditCheck()
        Dim IsModified As Integer
        Try

            Dim myDataView As DataView = dgvDetails.DataSource
            If Not myDataView.Table Is Nothing Then
                ' An empty table has no current row, so the CurrencyManager lookups below are
                ' skipped.
                If myDataView.Table.Rows.Count > 0 Then
                    Dim myCurrencyManager As CurrencyManager = BindingContext(myDataView)
                    ' The row values are cast straight to String and Integer, so a DBNull in any
                    ' of these columns throws and lands in the Catch below.
                    Dim strNetWorkTrasactionID As String = CType(myCurrencyManager.Current, DataRowView).Item("NetworkTrasactionID")
                    Dim iNetworkID As Integer = CType(myCurrencyManager.Current, DataRowView).Item("NetworkID")
                    Dim iCustomerID As Integer = CType(myCurrencyManager.Current, DataRowView).Item("CustomerID")
                    Dim iSaleOrderID As Integer = CType(myCurrencyManager.Current, DataRowView).Item("SaleOrderID")

                    If strNetWorkTrasactionID.Length > 0 Then
                        CreditCheckQueryStatus(iNetworkID, iCustomerID, IsModified, strNetWorkTrasactionID, iSaleOrderID)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queries the network service for the status of one vendor transaction. The service URL and
    ''' credentials come from the session's eBusiness process row. On an Activated result it saves a
    ''' status update transaction and opens the connection wizard. Returns True when activated and
    ''' False on any error or other status.
    ''' </summary>
    Private Function CreditCheckQueryStatus(ByVal iNetworkID As Integer, ByVal iCustomerID As Integer, ByVal iConnectionID As Integer, ByVal strVendorTransactionID As String, ByVal iSaleOrderID As Integer)
        Try
            Dim objContract As New Common.wsNetworkIntegration.Equipment
            ' Only the first matching row is used; with no match the user is told the process is
            ' not set and no query is sent.
            Dim drEBusiness As DataRow() = Common.cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")

            Dim iMaxResendAttempts As Integer
            If drEBusiness.Length > 0 Then
                ' A new NetworkService proxy is made on every call and pointed at the configured
                ' address, so a change to the session's eBusiness row takes effect on the next
                ' query.
                service = New Common.wsNetworkIntegration.NetworkService
                service.Url = drEBusiness(0).Item("AddressToSend").ToString
                iMaxResendAttempts = drEBusiness(0).Item("ReSendAttempts").ToString

                strWsTPointNetwrokServiceURL = drEBusiness(0).Item("AddressToSend").ToString
                strWsTPointNetwrokServiceUserName = drEBusiness(0).Item("LoginID").ToString
                strWsTPointNetwrokServicePassword = drEBusiness(0).Item("Password").ToString
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If

            Dim objNI As DataSet
            ' netAuth is a form field, so the network credentials are fetched from the web service
            ' only on the first query and reused afterwards. Row 0 of tblNetworkIntegDetail must
            ' exist, or the indexing throws and the Catch reports it.
            If netAuth Is Nothing Then
                objNI = Common.oWS.GetNetworkIntegratePassword(NetworkTypeFullName.Telkomsel, cSession.DealerCode)
                netAuth = New Common.wsNetworkIntegration.Authentication
                netAuth.UserName = objNI.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                netAuth.Password = objNI.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                netAuth.DealerCode = objNI.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
            End If


            ' serAuth is also kept after the first query, so it keeps the dealer code and login
            ' read on that first call, even if later calls read new values from the process row.
            If serAuth Is Nothing Then
                serAuth = New Common.wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            resultContractInfo = New Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo
            resultContractInfo = service.QueryStatus(NetworkTypeFullName.Telkomsel, strVendorTransactionID, serAuth, netAuth)

            If Not resultContractInfo Is Nothing Then
                ' Success needs both IsError False and ErrorCode equal to
                ' SaleOrderStatus.Activated. The ErrorCode field carries the order status here,
                ' and the same value is stored as the transaction status below.
                If Not resultContractInfo.IsError And resultContractInfo.ErrorCode = SaleOrderStatus.Activated Then
                    SaveNetworkIntegTransaction(iNetworkID, iCustomerID, iConnectionID, strVendorTransactionID, resultContractInfo.ErrorCode, iSaleOrderID, NetIntegrationTransActionType.StatusUpdate)
                    bCreditCheckQuery = True
                    ' The connection wizard is opened directly with Nothing arguments once the
                    ' order is activated, and bCreditCheckQuery set just before lets that handler
                    ' know it was reached from a credit check.
                    btnConnectionWizard_Click(Nothing, Nothing)
                    Return True
                Else
                    bCreditCheckQuery = False
                    mCommon.gbAbortPregressThread = True
                    ' Status is shown only when the service supplied text and the order is not
                    ' activated, so a plain IsError with no Status text fails silently apart from
                    ' the False result.
                    If Not resultContractInfo.Status Is Nothing And resultContractInfo.ErrorCode <> SaleOrderStatus.Activated Then
                        mCommon.MsgBox(resultContractInfo.Status.ToString, MsgBoxStyle.Information, "salestar connect")
                    End If
                    Return False
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function


    'display a list of available fields in the Summary Form

    Public Sub ListStateForCompanyDepartmentFunction(ByVal iCurrentFunction As CompanyDepartmentFunction)
        ' On the first call after form load (bFormLoad True) this loads the delivery method,
        ' employee and supplier lookup lists in one service call and takes its summary from that
        ' result, ignoring iCurrentFunction. Later calls fetch only the summary for
        ' iCurrentFunction. Either way the rows are merged into the form's dt table.
        Try

            Dim ds As DataSet
            If bFormLoad Then
                Dim strLookupList(2) As String
                ' Each lookup request is one string with fields split by ChrW(165): the column
                ' list, the table name, an empty field, then an optional filter. Only the employee
                ' list uses a filter, isActive=1.
                strLookupList(0) = "DeliverymethodID,Name" & ChrW(165) & "tblDeliveryMethod" & ChrW(165) & ChrW(165)
                strLookupList(1) = "EmployeeID,FirstName,UserName" & ChrW(165) & "tblEmployee" & ChrW(165) & ChrW(165) & "isActive=1"
                strLookupList(2) = "SupplierID,Name,bIsActive" & ChrW(165) & "tblSupplier" & ChrW(165) & ChrW(165)

                outFormLoadObeject = Common.oWS.ManagerListManagerLookUpListLoadLookupListSite(Common.cSession.LogedInEmployeeID, Common.cSession.LogedInSiteID, strLookupList, Common.cSession.DealerCode)

                ' The service returns an array of compressed payloads. Element 0 is decompressed
                ' into the summary DataSet, and a result with fewer than two elements leaves ds as
                ' Nothing, so nothing is merged.
                If outFormLoadObeject IsNot Nothing AndAlso outFormLoadObeject.Length > 1 Then
                    Dim datByte() As Byte = outFormLoadObeject(0)
                    Dim TransactionSize As Integer

                    ds = mCommon.DecompressDataSet(datByte, TransactionSize)
                End If
                ' The flag is cleared even when the lookup call returned nothing, so the next call
                ' always takes the lighter ManagerListForEffectedStatus path.
                bFormLoad = False
            Else
                ds = Common.oWS.ManagerListForEffectedStatus(Common.cSession.LogedInEmployeeID, Common.cSession.LogedInSiteID, iCurrentFunction, Common.cSession.DealerCode)
            End If

            If Not ds Is Nothing Then
                Dim pkey(0) As DataColumn
                ' With CompanyDepartmentFunctionID as the primary key, Merge updates the row
                ' already held for a function instead of adding a duplicate. For example, a second
                ' fetch for function 5 replaces its count in place.
                pkey(0) = dt.Columns("CompanyDepartmentFunctionID")
                dt.PrimaryKey = pkey
                dt.Merge(ds.Tables("tblManagerSummary"))

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region
    'display a list of sale orders based on select option
    Private Sub PendingAllocationSearchForManager(ByVal Status As mCommon.SaleOrderStatus)
        Try

            Dim SiteEmployeeID As Integer

            SiteEmployeeID = cSession.LogedInEmployeeID

            Dim Output() As Byte = Common.oWS.PendingAllocationSearchForManagerByte(Status, Common.cSession.LogedInSiteID, SiteEmployeeID, Common.cSession.DealerCode, txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim, 0)

            Dim TransactionSize As Integer
            Dim ds As DataSet
            ds = mCommon.DecompressDataSet(Output, TransactionSize)


            ' Only these three statuses get a Boolean bSelect column, defaulting to False, so the
            ' grid shows a tick box for choosing orders. Other statuses bind the table unchanged.
            If Status = SaleOrderStatus.UnapprovedOrder OrElse Status = SaleOrderStatus.OrderValidatePending OrElse _
                 Status = SaleOrderStatus.OrderValidatingFailed Then
                '' Add Select
                Dim col As New DataColumn
                col.ColumnName = "bSelect"
                col.DataType = Type.GetType("System.Boolean")
                col.DefaultValue = 0
                ds.Tables("tblSaleOrderSearch").Columns.Add(col)
            End If

            'display the Sale orders
            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView
            dgvDetails.DataSource = dv
            ' Sorting needs a SaleDate column in the grid; if the result lacks it the exception is
            ' caught and shown as a message.
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    'display a list of sale orders based on select option
    Private Sub PendingFulfillmentDespatchSearchForManager(ByVal Status As mCommon.SaleOrderStatus)
        Try
            Dim SiteEmployeeID As Integer

            Dim fulfillmentId As Integer
            SiteEmployeeID = cSession.LogedInEmployeeID

            ' When no fulfillment is chosen, -1 is sent in its place, so the service receives an
            ' integer rather than Nothing.
            If cmbFulfillment.SelectedValue Is Nothing Then
                fulfillmentId = -1
            Else
                fulfillmentId = cmbFulfillment.SelectedValue
            End If

            Dim Output() As Byte = Common.oWS.PendingFulfillmentDespatchSearchForManagerByte(Status, Common.cSession.LogedInSiteID, SiteEmployeeID, Common.cSession.DealerCode, _
                        txtProCode.Text, txt2SaleOrderRef.Text.Trim, txt2Customer.Text, fulfillmentId, dtpSaleOrderFrom.Value, dtpSaleOrderTo.Value)

            Dim TransactionSize As Integer
            Dim ds As DataSet
            ds = mCommon.DecompressDataSet(Output, TransactionSize)


            If Status = SaleOrderStatus.UnapprovedOrder OrElse Status = SaleOrderStatus.OrderValidatePending OrElse _
                 Status = SaleOrderStatus.OrderValidatingFailed Then
                '' Add Select
                Dim col As New DataColumn
                col.ColumnName = "bSelect"
                col.DataType = Type.GetType("System.Boolean")
                col.DefaultValue = 0
                ds.Tables("tblSaleOrderSearch").Columns.Add(col)
            End If

            'display the Sale orders
            Dim dv As DataView = ds.Tables("tblSaleOrderSearch").DefaultView
            dgvDetails.DataSource = dv
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

#Region "Despatch Pending Collection"



    ''' <summary>
    ''' Sends the ticked despatch rows to DespatchStatusUpdate, each stamped with the logged-in
    ''' employee, then reloads the pending collection list and the counts. No email step happens in
    ''' this handler.
    ''' </summary>
    Private Sub btnCollectWithoutEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCollectWithoutEmail.Click
        Try


            Dim objds As DataSet
            objds = New DataSet

            Dim myDataView As DataView = dgvDetails.DataSource
            ' The bound table must contain at least one row whose bSelect is True before anything
            ' is built. The rows actually sent are copied from dsStatusUpdate's first table where
            ' bSelect=1.
            If myDataView.Table IsNot Nothing AndAlso myDataView.Table.Select("bSelect").Length > 0 Then

                'collect data is taken based on the bselect as true
                objds.Merge(dsStatusUpdate.Tables(0).Select("bSelect=1"))

                'set updated employee id
                Dim UpdatedEmpColumn As New DataColumn
                ' The column is added after the merge, and the loop below then writes the employee
                ' ID into each copied row as well, so every row sent carries UpdatedEmployeeID.
                UpdatedEmpColumn.ColumnName = "UpdatedEmployeeID"
                UpdatedEmpColumn.DataType = System.Type.GetType("System.Int64")
                UpdatedEmpColumn.DefaultValue = cSession.LogedInEmployeeID
                objds.Tables(0).Columns.Add(UpdatedEmpColumn)

                ' Both checks can fail separately: the grid may have ticked rows while
                ' dsStatusUpdate has none, and this branch covers that case.
                If objds.Tables(0).Rows.Count = 0 Then
                    mCommon.MsgBox("Please select the records you want to collect.", MsgBoxStyle.Information, "salestar connect")
                Else
                    For Each row As DataRow In objds.Tables(0).Rows
                        row("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    Next

                    Common.oWS.DespatchStatusUpdate(objds, Common.cSession.DealerCode)

                    'Update the list
                    ListPendingDespatchCollection()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                End If
            Else
                mCommon.MsgBox("Please select the records you want to collect.", MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Keeps the proof review controls in step with the chosen status. Reject ticks the show
    ''' inadequate proof box and any other status clears it. Accept enables the quality combo and
    ''' selects index 2. Any other status resets quality to index 0 and disables it.
    ''' </summary>
    Private Sub cmbProoReviewStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProoReviewStatus.SelectedIndexChanged
        If cmbProoReviewStatus.SelectedValue = mCommon.ServiceProofStatus.Reject Then
            chkProofReviewShowInadequateProof.Checked = True
        Else
            chkProofReviewShowInadequateProof.Checked = False
        End If

        If cmbProoReviewStatus.SelectedValue = mCommon.ServiceProofStatus.Accept Then
            cmbProofReviewQuality.Enabled = True
            cmbProofReviewQuality.SelectedIndex = 2
        Else
            ' The index is reset only when above 0, so a combo already at 0 or with nothing
            ' selected is left as it is.
            If cmbProofReviewQuality.SelectedIndex > 0 Then
                cmbProofReviewQuality.SelectedIndex = 0
            End If
            cmbProofReviewQuality.Enabled = False
        End If
    End Sub

    Private Sub pnlProofReviewPendingAdvance_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlProofReviewPendingAdvance.Paint

    End Sub

    Private Sub btnSearch21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch21.Click
        Try
            ListDefectitemreceivepending()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user search dialog modally, then stores the chosen employee ID in the text box Tag
    ''' and the name in its Text for the next search to use. The same pattern repeats for the other
    ''' user buttons.
    ''' </summary>
    Private Sub btnUser21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser21.Click
        Try
            Dim frmUserSearch As New frmUserSearch
            frmUserSearch.SalestarOwner = Me
            frmUserSearch.ShowDialog()
            txtUser.Tag = frmUserSearch.selEmployeeID
            txtUser.Text = frmUserSearch.selEmployeeName

            frmUserSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnSearch22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch22.Click
        Try
            ListRepairitemInspectionpending()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnUser22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser22.Click
        Try
            Dim frmUserSearch As New frmUserSearch
            frmUserSearch.SalestarOwner = Me
            frmUserSearch.ShowDialog()
            txtUser22.Tag = frmUserSearch.selEmployeeID
            txtUser22.Text = frmUserSearch.selEmployeeName

            frmUserSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnUser23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser23.Click
        Try
            Dim frmUserSearch As New frmUserSearch
            frmUserSearch.SalestarOwner = Me
            frmUserSearch.ShowDialog()
            txtUser23.Tag = frmUserSearch.selEmployeeID
            txtUser23.Text = frmUserSearch.selEmployeeName

            frmUserSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnSearch23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch23.Click
        Try
            ListRepairitemInProgress()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnUser24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser24.Click
        Try
            Dim frmUserSearch As New frmUserSearch
            frmUserSearch.SalestarOwner = Me
            frmUserSearch.ShowDialog()
            txtUser24.Tag = frmUserSearch.selEmployeeID
            txtUser24.Text = frmUserSearch.selEmployeeName

            frmUserSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnSearch24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch24.Click
        Try
            ListLoanPhoneReturnpending()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnSearch25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch25.Click
        Try
            ListDefectItemCheckout()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other user buttons this one has no Try block, so an exception from the dialog
    ''' goes up to the caller.
    ''' </summary>
    Private Sub btnUser25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser25.Click
        Dim frmUserSearch As New frmUserSearch
        frmUserSearch.SalestarOwner = Me
        frmUserSearch.ShowDialog()
        txtUser25.Tag = frmUserSearch.selEmployeeID
        txtUser25.Text = frmUserSearch.selEmployeeName

        frmUserSearch.Dispose()
    End Sub


#Region "Phone repair"


    ''' <summary>
    ''' Collects the RepairOrderID of every row ticked in IsSelected, ordered by Date, and opens the
    ''' repair order form on that list, starting with the earliest order. Afterwards it refreshes
    ''' the counts and reloads the inspection pending list.
    ''' </summary>
    Private Sub btnRepairItemInspectionPendingOpenDefectOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepairItemInspectionPendingOpenDefectOrder.Click
        Try
            Dim repairorderlist As New List(Of Common.wsRepairOrderAPI.RepairOrder)
            ' A selected grid row is needed as well as at least one ticked IsSelected row; either
            ' missing gives the same message.
            If dgvDetails.SelectedRows IsNot Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                Dim myDataView As DataView
                myDataView = dgvDetails.DataSource
                If Not myDataView.Table Is Nothing AndAlso myDataView.Table.Select("IsSelected=1").Length > 0 Then
                    Dim indexall() As DataRow = myDataView.Table.Select("IsSelected=1", "Date")
                    Dim i As Integer
                    For i = 0 To indexall.Length - 1 Step 1
                        Dim dtr As DataRow = indexall(i)
                        repairorderlist.Add(New Common.wsRepairOrderAPI.RepairOrder With {.ObjectID = dtr("RepairOrderID")})
                    Next
                End If

                If repairorderlist.Count > 0 Then
                    Dim frmRepairOrder As New frmRepairOrder
                    frmRepairOrder.SalestarOwner = Me
                    ' The first ID of the date sorted list is the order loaded first, and the
                    ' whole list goes to the binding source so the form can move between the
                    ' ticked orders.
                    frmRepairOrder.SelectedRepairOrderIDToLoad = CType(repairorderlist.Item(0).ObjectID, Integer)
                    frmRepairOrder.repairOrderBindingSource.DataSource = repairorderlist
                    frmRepairOrder.ShowDialog()
                    ' Disposal and the refresh run only after the modal dialog closes, so the list
                    ' reflects any changes made in it.
                    frmRepairOrder.Dispose()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    Call ListRepairitemInspectionpending()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "salestar connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks every ticked repair item as Received at the default repair location, one service call
    ''' per item. The items are sent in Date order after the user confirms.
    ''' </summary>
    Private Sub btnDefeitemReceiPendiMarkasReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefeitemReceiPendiMarkasReceived.Click
        Try
            Dim myDataView As DataView
            myDataView = dgvDetails.DataSource
            If Not myDataView.Table Is Nothing AndAlso myDataView.Table.Select("IsSelected=1").Length > 0 Then
                Dim defreceiveloc As Integer = 0
                ' The default location is the first session location flagged
                ' isDefaultRepairLocationID=1. With none, or an ID below 1, the update stops
                ' before asking the user.
                Dim drloc As DataRow() = cSession.LocationList.Tables(0).Select("isDefaultRepairLocationID=1")
                If drloc.Length > 0 Then
                    defreceiveloc = drloc(0).Item("LocationID")
                End If
                If defreceiveloc < 1 Then
                    mCommon.MsgBox("Default receive location is not set. Select a location to receive the repair item from Repair order.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                Dim mspr As DialogResult = mCommon.MsgBox("Are you sure you want to mark all the selected items as Received?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect")

                If mspr = DialogResult.No Then
                    Exit Sub
                End If

                ' The repair order service URL is set before any call, and one Authentication
                ' built from the session is reused for every item.
                Common.SetAPIServiceURL(APIServices.RepairOrder)
                Dim aus As New Common.wsRepairOrderAPI.Authentication
                aus.DealerCode = cSession.DealerCode
                aus.UserName = cSession.UserName
                aus.Password = cSession.Password
                Dim indexall() As DataRow = myDataView.Table.Select("IsSelected=1", "Date")
                Dim i As Integer
                For i = 0 To indexall.Length - 1 Step 1
                    Dim dtr As DataRow = indexall(i)
                    Dim repairitemstatuschg As New Common.wsRepairOrderAPI.RepairOrderStatusChange
                    Dim abfu As New Common.wsRepairOrderAPI.BusinessObjectOutOfBoolean
                    ' RepairOrderID and RepairOrderItemID pick the item, and OwnerID becomes the
                    ' default location, so the received item is recorded there.
                    repairitemstatuschg.ObjectID = dtr("RepairOrderID")
                    repairitemstatuschg.ItemID = dtr("RepairOrderItemID")
                    repairitemstatuschg.RepairOrderStatus = Common.wsRepairOrderAPI.RepairOrderStatusValues.Received
                    repairitemstatuschg.LastUpdatedUserID = cSession.LogedInEmployeeID
                    repairitemstatuschg.OwnerID = defreceiveloc
                    abfu = Common.oWsRepairOrderAPI.RepairOrderStatusUpdate(repairitemstatuschg, aus)
                    ' The first item whose result has IsError stops the loop by throwing. Items
                    ' already updated in earlier passes stay updated, and the Catch shows only the
                    ' general failure message.
                    If abfu IsNot Nothing AndAlso abfu.IsError Then
                        Throw New Exception("Update failed.")
                    End If
                Next
                ' Success is reported only after every ticked item passes, followed by a refresh
                ' of the counts and the defect item receive pending list.
                mCommon.MsgBox("Updated Successfully.", MsgBoxStyle.Information, "salestar connect")
                DisplayState(True, True)
                SelectCurrentStatus()
                ListDefectitemreceivepending()
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox("Sorry, Fail to Update.", MsgBoxStyle.Exclamation, "salestar connect")
        End Try

    End Sub

#End Region
End Class

Partial Public Class frmManager

#Region " Component Designer Generated Code "


#End Region

End Class
