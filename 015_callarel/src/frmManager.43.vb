' Handles manager-screen actions driven by dgvDetails, whose DataSource each handler casts to a
' DataView. Dealer approval loops over ticked customers. ValidateCustomer loads each one into
' mdsDealer and checks its mandatory fields; complete customers are approved through the web
' service and get an approval email queued, and the rest go to frmDealer. Invoice printing copies
' ticked sale orders into a new SaleOrderIDs table, has the service create invoices, prints each
' returned row and reloads the list. Layaway retrieval opens a sale screen for the current row
' once no other sale screen is open and the user's rights allow it.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmManager
    Inherits ReportPageBase


    Private Sub ButtonDealer2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDealer2.Click

        Try
            ' SelectedRows only gates the action. The customers actually processed are the rows
            ' whose IsSelected column is 1, so a highlighted row that is not ticked is ignored,
            ' and with no highlighted row the click does nothing at all.
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then

                Dim objectiveslist As New List(Of Calritro.View.Common.wsRepairOrderAPI.Customer)
                Dim changedRows() As DataRow
                Dim dRow As DataRow
                Dim i As Integer
                Dim iApprovedCount As Integer = 0
                Dim collecteddealerId As New ArrayList
                ' The assignment casts DataSource to DataView; if the grid is bound to anything
                ' else the cast throws and the outer Catch shows the exception text.
                Dim dv As DataView = dgvDetails.DataSource
                If Not dv.Table Is Nothing AndAlso dv.Table.Select("IsSelected=1").Length > 0 Then
                    ' Ticked rows are taken from the underlying table ordered by CreatedDate, so
                    ' approval runs oldest first and ignores any row filter set on the view.
                    changedRows = dv.Table.Select("IsSelected=1", "CreatedDate")
                    For Each dRow In changedRows
                        ' Only CustomerID is carried into each Customer object; ObjectID is the
                        ' key every later call in the loop uses.
                        objectiveslist.Add(New Calritro.View.Common.wsRepairOrderAPI.Customer With {.ObjectID = dRow("CustomerID")})
                    Next
                End If
                If objectiveslist.Count > 0 Then
                    Dim bDealerStatus As Boolean = False
                    Dim bMandatoryInfo As Boolean = False
                    Dim bSendEmailError As Boolean = False
                    ' Each customer has its own Try, so an exception for one is shown and the loop
                    ' moves on. Such a customer is neither counted as approved nor offered to
                    ' frmDealer.
                    For i = 0 To objectiveslist.Count - 1
                        Try
                            ' Customers failing the mandatory-field check are not sent for
                            ' approval; their IDs are collected instead for the frmDealer prompt
                            ' below.
                            If ValidateCustomer(objectiveslist(i).ObjectID) Then
                                ' Only a True result from the approval call counts the customer as
                                ' approved and leads on to the approval email.
                                If Common.oWS.UpdateRejectedDealer(objectiveslist(i).ObjectID, "", cSession.UserFullName, cSession.DealerCode, True) Then
                                    bDealerStatus = False
                                    bMandatoryInfo = False
                                    iApprovedCount += 1
                                    'Adding Pending Email for approved Dealer/Customer
                                    Dim oPendingEmailResult As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail
                                    ' The pending email is queued only when the template check
                                    ' returns True; otherwise the approval still counts but no
                                    ' email is recorded.
                                    If mCommon.IsEmailTemplateExists(2, 0, "en", 0) = True Then
                                        Dim oPendingEmail As New wsExternalUtilityServiceAPI.PendingEmail
                                        With oPendingEmail

                                            .EmailTypeID = 2
                                            .OwnerID = objectiveslist(i).ObjectID
                                            .ProccessingStatusID = 1
                                            .ApplicationID = Nothing
                                            .LangCode = "en"
                                        End With
                                        ' Insert failures are remembered in bSendEmailError rather
                                        ' than shown at once, so a single error box appears after
                                        ' the loop however many emails failed.
                                        oPendingEmailResult = Common.oWsExternalUtilityAPI.EmailPendingInsert(oPendingEmail, Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)
                                        If oPendingEmailResult.IsError() = True Then
                                            bSendEmailError = True
                                        End If
                                    End If
                                Else
                                    bDealerStatus = True
                                End If
                            Else
                                'Dealer validation
                                collecteddealerId.Add(CInt(objectiveslist(i).ObjectID))
                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.ToString)
                        End Try
                    Next
                    ' Only dealers whose details are incomplete are offered to the dealer screen;
                    ' with none, the box tells whether every approval call went through.
                    If collecteddealerId.Count = 0 Then
                        If bDealerStatus = False Then
                            MessageBox.Show("Dealer approved successfully!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Error in dealer approval!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        ' The total counts every ticked customer, including any whose processing
                        ' threw. For example, 5 ticked, 3 approved and 2 incomplete gives "3 out
                        ' of 5 dealer(s) approved".
                        Dim icount As Integer = objectiveslist.Count
                        If MessageBox.Show(iApprovedCount.ToString + " out of " + icount.ToString + " dealer(s) approved. Do you want to enter mandatory information for the rest of the dealer(s)?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            ' frmDealer receives the incomplete customers' IDs as Integers. A form
                            ' shown with ShowDialog is hidden rather than disposed when closed,
                            ' hence the explicit Dispose.
                            Dim objfrmDealer As New frmDealer(collecteddealerId)
                            With objfrmDealer
                                .CalritroOwner = Me
                                .StartPosition = FormStartPosition.CenterParent
                                .ShowDialog()
                                .Dispose()
                            End With
                        End If
                    End If
                    ' The email error box does not depend on the approval outcome, so it can
                    ' follow either the result box or the frmDealer prompt.
                    If bSendEmailError = True Then
                        MessageBox.Show("Error sending approval email(s)!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' The list is reloaded after every run that had ticked rows, whether or not
                    ' any approval succeeded.
                    LoadUnApprovedDealer()
                Else
                    ' Reached when rows are highlighted but none has IsSelected = 1.
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' If anything in here throws, the exception is passed on to the caller, which reports it
    ''' as an error rather than as incomplete details.
    ''' </summary>
    Private Function ValidateCustomer(ByVal CustomerID As Integer) As Boolean
        ' mdsDealer and ReturnString are fields overwritten on each call, so after the approval
        ' loop they describe only the last customer checked.
        Try
            Dim bValid As Boolean = True
            ' Only three tables of the returned DataSet are read below, tblCustomer, Contact and
            ' tblAddress, and only the first row of each.
            mdsDealer = Common.oWS.CustomerList(CustomerID, cSession.DealerCode)
            ' Variables left unassigned because a table or row is absent stay Nothing or 0. In VB,
            ' Nothing = "" is True, so an absent table makes each of its fields count as missing
            ' instead of throwing.
            Dim strCompanyname As String
            Dim strCustomercode As String
            Dim strFirstname As String
            Dim strLastname As String
            Dim AccountManagerId As Integer
            Dim strCity As String
            Dim strStreet As String
            Dim strPostcode As String
            Dim SelfBillPeriodID As Integer
            If Not mdsDealer Is Nothing AndAlso mdsDealer.Tables.Contains("tblCustomer") Then
                If (mdsDealer.Tables("tblCustomer").Rows.Count > 0) Then
                    ' The DBNull test keeps DBNull from being converted into the String or Integer
                    ' variable: null text becomes an empty string and null IDs become 0.
                    strCompanyname = IIf(IsDBNull(mdsDealer.Tables("tblCustomer").Rows(0)("OrganisationName")), "", mdsDealer.Tables("tblCustomer").Rows(0)("OrganisationName"))
                    AccountManagerId = IIf(IsDBNull(mdsDealer.Tables("tblCustomer").Rows(0)("AccountManagerID")), 0, mdsDealer.Tables("tblCustomer").Rows(0)("AccountManagerID"))
                    SelfBillPeriodID = IIf(IsDBNull(mdsDealer.Tables("tblCustomer").Rows(0)("SelfBillingPeriodID")), 0, mdsDealer.Tables("tblCustomer").Rows(0)("SelfBillingPeriodID"))
                    strCustomercode = IIf(IsDBNull(mdsDealer.Tables("tblCustomer").Rows(0)("CustomerReference")), "", mdsDealer.Tables("tblCustomer").Rows(0)("CustomerReference"))
                End If
            End If

            If Not mdsDealer Is Nothing AndAlso mdsDealer.Tables.Contains("Contact") Then
                If (mdsDealer.Tables("Contact").Rows.Count > 0) Then
                    strFirstname = IIf(IsDBNull(mdsDealer.Tables("Contact").Rows(0)("FirstName")), "", mdsDealer.Tables("Contact").Rows(0)("FirstName"))
                    strLastname = IIf(IsDBNull(mdsDealer.Tables("Contact").Rows(0)("LastName")), "", mdsDealer.Tables("Contact").Rows(0)("LastName"))
                End If
            End If
            If Not mdsDealer Is Nothing AndAlso mdsDealer.Tables.Contains("tblAddress") Then
                If (mdsDealer.Tables("tblAddress").Rows.Count > 0) Then
                    ' Street is taken from the AddressLine4 column.
                    strStreet = IIf(IsDBNull(mdsDealer.Tables("tblAddress").Rows(0)("AddressLine4")), "", mdsDealer.Tables("tblAddress").Rows(0)("AddressLine4"))
                    strPostcode = IIf(IsDBNull(mdsDealer.Tables("tblAddress").Rows(0)("PostCode")), "", mdsDealer.Tables("tblAddress").Rows(0)("PostCode"))
                    strCity = IIf(IsDBNull(mdsDealer.Tables("tblAddress").Rows(0)("City")), "", mdsDealer.Tables("tblAddress").Rows(0)("City"))
                End If
            End If

            ' The heading carries the customer code; if that code was never read, concatenating
            ' Nothing just leaves the heading text.
            ReturnString = "Please fill following information of Dealer :" + strCustomercode + ""
            ' Every check runs instead of stopping at the first gap, so the message lists all
            ' missing fields. For example, a customer with AccountManagerID 0 and a blank City
            ' gets the lines " Account Manager" then " City" and returns False.
            If strCompanyname = "" Then
                ReturnString = ReturnString & Environment.NewLine & " Company Name"
                bValid = False
            End If
            ' For the integer IDs, 0 means not set, covering both a DBNull column and an absent
            ' row.
            If AccountManagerId = 0 Then
                ReturnString = ReturnString & Environment.NewLine & " Account Manager"
                bValid = False
            End If
            If strCity = "" Then
                ReturnString = ReturnString & Environment.NewLine & " City"
                bValid = False
            End If
            If strPostcode = "" Then
                ReturnString = ReturnString & Environment.NewLine & " Post Code"
                bValid = False
            End If
            If strStreet = "" Then
                ReturnString = ReturnString & Environment.NewLine & " Street"
                bValid = False
            End If
            If strLastname = "" Then
                ReturnString = ReturnString & Environment.NewLine & " Contact Last Name"
                bValid = False
            End If
            If strFirstname = "" Then
                ReturnString = ReturnString & Environment.NewLine & " Contact First Name"
                bValid = False
            End If
            If SelfBillPeriodID = 0 Then
                ReturnString = ReturnString & Environment.NewLine & " Self Bill Period"
                bValid = False
            End If
            ' True only when all eight checks pass.
            Return bValid
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sets the bDistributor field and, when it ends True, fills dsDealerCategory from the
    ''' session's cached category list.
    ''' </summary>
    Private Sub IsDistributorSystem()

        Dim _ds As DataSet = cSession.CompanyData
        If Not _ds Is Nothing AndAlso _ds.Tables(0).Rows.Count <> 0 Then
            bDistributor = IIf(_ds.Tables(0).Rows(0)("bDistributor") Is DBNull.Value, False, _ds.Tables(0).Rows(0)("bDistributor"))
        End If

        'To check if channels of site has distributor
        Dim _dtChannel As New DataTable
        _dtChannel = mCommon.AllSiteChannels(cSession.LogedInSiteID, True, 1, False)
        ' bDistributor becomes True only when exactly one channel row has the distributor
        ' ChannelID; no table, no rows, or two matching rows all give False.
        If Not _dtChannel Is Nothing AndAlso _dtChannel.Rows.Count > 0 AndAlso _dtChannel.Select("ChannelID=" & enumcalritro.lEnumcalritro.Distributor).Length = 1 Then
            bDistributor = True
        Else
            bDistributor = False
        End If
        If bDistributor = True Then
            ' The category list is fetched from the service once and cached on cSession, so later
            ' calls reuse it.
            If cSession.DealerCategoryList Is Nothing Then cSession.DealerCategoryList = Common.oWS.CustomerCategoryList(-1, "Dealer", cSession.DealerCode)
            ' DataSet.Copy duplicates structure and data, so changes made to dsDealerCategory do
            ' not alter the cached session list.
            dsDealerCategory = Calritro.View.Common.cSession.DealerCategoryList.Copy
        End If
    End Sub

    Private Sub btnRaisePrintInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaisePrintInvoices.Click
        Try
            Dim dsInvoicesToPrint As New DataSet
            Dim dsInvoiceCreated As New DataSet
            Dim dt As DataTable
            Dim dv As DataView

            Dim dc1 As DataColumn 'SaleOrder ID
            Dim dc2 As DataColumn 'InvoiceID
            Dim dc4 As DataColumn 'ChannelID2
            Dim dc5 As DataColumn 'bPrinted

            Dim dc6 As DataColumn 'InvoiceTypeID
            Dim dc7 As DataColumn 'CustomerID

            ' These columns form the SaleOrderIDs table the invoice service receives; the rows are
            ' filled below by these exact names, including ChanneID2.
            dc1 = New DataColumn()
            dc1.ColumnName = "SaleOrderID"
            dc1.DataType = System.Type.GetType("System.Int32")
            dc1.DefaultValue = 0

            dc2 = New DataColumn()
            dc2.ColumnName = "InvoiceID"
            dc2.DataType = System.Type.GetType("System.Int32")
            dc2.DefaultValue = 0

            dc5 = New DataColumn()
            dc5.ColumnName = "bPrinted"
            dc5.DataType = System.Type.GetType("System.Boolean")
            dc5.DefaultValue = False


            dc4 = New DataColumn()
            dc4.ColumnName = "ChanneID2"
            dc4.DataType = System.Type.GetType("System.Int32")
            dc4.DefaultValue = 0


            dc6 = New DataColumn()
            dc6.ColumnName = "InvoiceTypeID"
            dc6.DataType = System.Type.GetType("System.Int32")
            ' InvoiceTypeID is not set per row, so every row sent carries the default 1; bPrinted
            ' likewise goes out as False.
            dc6.DefaultValue = 1


            dc7 = New DataColumn()
            dc7.ColumnName = "CustomerID"
            dc7.DataType = System.Type.GetType("System.Int32")
            dc7.DefaultValue = 0

            dt = New DataTable
            dt.TableName = "SaleOrderIDs"
            dt.Columns.Add(dc1)
            dt.Columns.Add(dc2)
            dt.Columns.Add(dc5)
            dt.Columns.Add(dc4)
            dt.Columns.Add(dc6)
            dt.Columns.Add(dc7)
            dsInvoicesToPrint.Tables.Add(dt)

            dv = dgvDetails.DataSource

            If Not dv.Table Is Nothing Then
                If dv.Table.Rows.Count > 0 Then
                    ' Ticked rows are those with bSelect = 1 in the underlying table, regardless
                    ' of any filter on the view.
                    Dim changedRows() As DataRow = dv.Table.Select("bSelect =" & 1)
                    Dim dRowA As DataRow
                    Dim dRowB As DataRow

                    For Each dRowA In changedRows
                        dRowB = dsInvoicesToPrint.Tables("SaleOrderIDs").NewRow
                        ' Null values in the grid row are sent as 0.
                        dRowB("SaleOrderID") = IIf(IsDBNull(dRowA("SaleOrderID")), 0, dRowA("SaleOrderID"))
                        dRowB("InvoiceID") = IIf(IsDBNull(dRowA("InvoiceID")), 0, dRowA("InvoiceID"))
                        dRowB("ChanneID2") = IIf(IsDBNull(dRowA("ChannelID")), 0, dRowA("ChannelID"))
                        dRowB("CustomerID") = IIf(IsDBNull(dRowA("CustomerID")), 0, dRowA("CustomerID"))
                        dsInvoicesToPrint.Tables("SaleOrderIDs").Rows.Add(dRowB)
                    Next
                End If
            End If
            If Not dsInvoicesToPrint.Tables("SaleOrderIDs") Is Nothing AndAlso dsInvoicesToPrint.Tables("SaleOrderIDs").Rows.Count > 0 Then
                ' One service call creates invoices for all ticked rows. With no ticked rows the
                ' call is skipped and dsInvoiceCreated stays an empty DataSet with no tables.
                dsInvoiceCreated = Common.oWS.CreateInvoicesAndPrintForSaleOrder(cSession.LogedInSiteID, cSession.LogedInWorkstationID, dsInvoicesToPrint, cSession.DealerCode)

                'check if at least one invoice is successfully created
                If Not dsInvoiceCreated Is Nothing AndAlso dsInvoiceCreated.Tables(0).Rows.Count > 0 AndAlso CInt(dsInvoiceCreated.Tables(0).Rows(0)("InvoiceID")) > 0 Then
                    MessageBox.Show("Invoices are successfully created for selected sale orders.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' The Tables.Count test matters when the service was not called, since the empty
            ' DataSet has no Tables(0).
            If Not dsInvoiceCreated Is Nothing AndAlso dsInvoiceCreated.Tables.Count > 0 AndAlso dsInvoiceCreated.Tables(0).Rows.Count > 0 Then
                For Each drow As DataRow In dsInvoiceCreated.Tables(0).Rows
                    ' Each returned row is printed on its own and marked in bPrinted only when
                    ' PrintInvoiceDirect returns True, so the returned table must have a bPrinted
                    ' column.
                    If PrintInvoiceDirect(drow) = True Then
                        drow("bPrinted") = True
                    End If
                Next
                ' When no row printed, the printer error is shown and the list refreshed before
                ' leaving. When at least one printed, no message is shown and control reaches the
                ' refresh below.
                Dim possiblePrintedInvoices() As DataRow = dsInvoiceCreated.Tables(0).Select("bPrinted = 1")
                If possiblePrintedInvoices IsNot Nothing Then
                    If possiblePrintedInvoices.Length = 0 Then
                        mCommon.MsgBox("Printing process generated an error." & vbCrLf _
                                       & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "calritro connect")
                        DisplayState(True, True)
                        Me.ListSingleInvoiceSaleOrders()
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("Printing process generated an error." & vbCrLf _
                                   & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "calritro connect")
                    DisplayState(True, True)
                    Me.ListSingleInvoiceSaleOrders()
                    Exit Sub
                End If
            End If

            ' The list is refreshed on every path that does not throw, including when nothing was
            ' ticked.
            DisplayState(True, True)
            Me.ListSingleInvoiceSaleOrders()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLayawaysearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayawaysearch.Click
        Try
            ' Any exception from the search is shown in a box instead of leaving the click
            ' handler.
            CustomSearchListLayawaySaleOrders()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveFileDialog_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog.FileOk

    End Sub

    Private Sub btnRetriveLayaway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetriveLayaway.Click

        Try

            Dim dv As DataView = dgvDetails.DataSource
            Dim lRowIndex As Integer
            Dim iSaleOrderID As Integer
            Dim sDeliveryNo As String

            ' The CurrencyManager for the DataView tracks the current position in the bound view.
            ' The layaway retrieved is therefore the current row, not the ticked rows used by the
            ' other handlers.
            Dim icm As System.Windows.Forms.CurrencyManager = CType(Me.BindingContext(dv), CurrencyManager)


            ' lRowIndex is fixed at 1, so both Select Case blocks below always take the branch of
            ' whichever enum member equals 1.
            lRowIndex = 1
            iSaleOrderID = CInt(CType(icm.Current, DataRowView)("SaleOrderID"))
            sDeliveryNo = CStr(CType(icm.Current, DataRowView)("SaleOrderRef"))
            ' An open retail screen blocks retrieval with a message; the other sale screens are
            ' checked later and stop retrieval silently.
            If FormLoadedLayaway("frmRetailNew") = True OrElse FormLoadedInTabbed("frmRetailNew") = True Then
                mCommon.MsgBox("Kindly close the existing sale order in order to proceed.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If mCommon.MsgBox("Do you want to retrieve layaway " & sDeliveryNo & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = DialogResult.Yes Then
                ' The Finally block resets the cursor on every exit, including each Exit Sub
                ' below.
                Me.Cursor = Cursors.WaitCursor

                If iSaleOrderID > 0 Then

                    If cSession.bRefreshDataAfterSaleInProgress Then
                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                    ' Any open sale screen ends the click here without a message.
                    If (FormLoaded("frmSale") = True Or FormLoaded("frmSaleDistribution") = True Or FormLoaded("frmSaleExternalCallCentre") = True Or FormLoaded("frmRetailNew") = True Or FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True Or FormLoaded("frmDealsandMatrix") = True Or FormLoaded("frmSaleBase") = True Or FormLoaded("frmFulfilmentSales") = True Or FormLoaded("frmSale") = True Or FormLoaded("frmSaleInternet") = True) Then Exit Sub

                    ' For CSPortalID, or when no case matches, _rights keeps its enum default when
                    ' the permission check runs.
                    Dim _rights As mCommon.SaleScreenRight
                    Select Case lRowIndex
                        Case enumcalritro.lEnumcalritro.ExternalCallCenterID
                            _rights = mCommon.SaleScreenRight.ExternalCallCentre
                        Case enumcalritro.lEnumcalritro.CallCenterID
                            _rights = mCommon.SaleScreenRight.CallCentre
                        Case enumcalritro.lEnumcalritro.RetailID
                            _rights = mCommon.SaleScreenRight.Retail
                        Case enumcalritro.lEnumcalritro.B2BID
                            _rights = mCommon.SaleScreenRight.B2B
                        Case enumcalritro.lEnumcalritro.Distributor
                            _rights = mCommon.SaleScreenRight.Distribution
                        Case enumcalritro.lEnumcalritro.InternetID
                            _rights = mCommon.SaleScreenRight.Internet
                        Case enumcalritro.lEnumcalritro.CSPortalID
                            'do nothing
                    End Select
                    ' The permission check runs before any screen is created; a False result ends
                    ' the click with nothing opened.
                    If mCommon.EmployeeAccessPermited(_rights, True) = False Then
                        Exit Sub
                    End If
                    Dim bUseOldRetailScreen As Boolean = False
                    bUseOldRetailScreen = mCommon.UseOldRetailScreen
                    Dim _frm As frmSaleBase
                    Dim _garbera As frmSale
                    Dim _frmRetailNew As frmRetailNew

                    Select Case lRowIndex
                        Case enumcalritro.lEnumcalritro.ExternalCallCenterID
                            _frm = New frmSaleExternalCallCentre
                        Case enumcalritro.lEnumcalritro.CallCenterID
                            _frm = New frmSaleCallCentre
                        Case enumcalritro.lEnumcalritro.B2BID
                            _frm = New frmSaleB2B
                        Case enumcalritro.lEnumcalritro.Distributor
                            _frm = New frmSaleDistribution
                        Case enumcalritro.lEnumcalritro.RetailID
                            ' The retail case picks the old or new retail screen from
                            ' mCommon.UseOldRetailScreen; the other channels share the frmSaleBase
                            ' variable.
                            If bUseOldRetailScreen Then _garbera = New frmSale Else _frmRetailNew = New frmRetailNew
                        Case enumcalritro.lEnumcalritro.InternetID
                            _frm = New frmSaleInternet
                    End Select
                    If lRowIndex = enumcalritro.lEnumcalritro.RetailID Then
                        If bUseOldRetailScreen Then
                            _garbera.SaleOrderID(True) = iSaleOrderID
                            _garbera.CalritroOwner = Me.CalritroOwner
                            _garbera.StartPosition = FormStartPosition.CenterParent
                            _garbera.ShowDialog()
                            ' A form shown with ShowDialog is not disposed on close, so it is
                            ' disposed here unless it already disposed itself.
                            If Not _garbera.IsDisposed Then
                                _garbera.Dispose()
                            End If
                        Else
                            _frmRetailNew.LayawaySaleOrderID(False, True) = iSaleOrderID
                            ' The new retail screen is owned by this form, while the other screens
                            ' get this form's CalritroOwner.
                            _frmRetailNew.CalritroOwner = Me
                            _frmRetailNew.StartPosition = FormStartPosition.CenterParent
                            _frmRetailNew.ShowDialog()
                            If Not _frmRetailNew.IsDisposed Then _frmRetailNew.Dispose()
                            ' After the new retail screen closes, the layaway list and the state
                            ' view are rebuilt under a wait cursor, which Finally then clears.
                            Me.Cursor = Cursors.WaitCursor
                            Me.ListLayawaySaleOrders()
                            Me.ListState()
                            Me.lvwState.Items.Clear()
                            Me.DisplayState(True, True)
                        End If
                    Else
                        _frm.SaleOrderID = iSaleOrderID
                        _frm.CalritroOwner = Me.CalritroOwner
                        _frm.StartPosition = FormStartPosition.CenterParent
                        _frm.ShowDialog()
                        If Not _frm.IsDisposed Then
                            _frm.Dispose()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
