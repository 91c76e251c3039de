' Drives a manager work-queue screen. Selecting an entry in lvwState reads the item's numeric Tag
' and reshapes the grid columns, menus and buttons for that state. It then records the state in
' form fields and dispatches to a loader that fills the shared dgvDetails grid, so whichever
' loader ran last decides what the grid shows. The repair and loan loaders put the session
' credentials on the shared web-service proxy, run a search, bind the first returned table and
' sort it by its Date column. The layaway loaders ask the service for a compressed DataSet,
' decompress it, bind tblSaleOrder and recolour the rows. Option Compare Text makes every = and <>
' string comparison in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Utility.BusinessLogic
Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.View.Utility
Imports System.Drawing.Printing
Imports callarel.cardtransaction
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.View.Common.ws
Partial Public Class frmManager
    Inherits ReportPageBase

#Region " Declarations & constructors "
    ''' <summary>
    ''' Wraps the ListViewGroup constructor so that an exception returns Nothing instead of
    ''' propagating. Any caller must allow for a Nothing result before adding the group to a list
    ''' view.
    ''' </summary>
    Private Function AddGroup(ByVal sName As String) As ListViewGroup
        Try
            AddGroup = New ListViewGroup(sName)
        Catch ex As Exception
            AddGroup = Nothing
        End Try
    End Function
#End Region
    ''' <summary>
    ''' ItemSelectionChanged fires for the item losing selection as well as the one gaining it. Only
    ''' the selected side passes the IsSelected test, so moving the selection runs the state setup
    ''' once. All state setup is keyed on the item's Tag, compared as a number throughout.
    ''' </summary>
    Private Sub lvwState_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwState.ItemSelectionChanged
        Try
            If e.IsSelected = True Then
                ' The three sale-order buttons go back to fixed positions on every selection,
                ' before the state-specific setup below can show or hide them.
                btnSaleOrder.Location = New System.Drawing.Point(1, 3)
                btnSiteAllocateDespatch.Location = New System.Drawing.Point(464, 0)
                btnSaleOrderFulfilment.Location = New System.Drawing.Point(3, 7)
                ' Or evaluates both comparisons. bWithSaleOrderValue is set to 1 for tags 7 and
                ' 24, but this handler never clears it. Once either of those states has been
                ' chosen, the flag stays 1 when other states are selected later.
                If e.Item.Tag = 7 Or e.Item.Tag = 24 Then
                    bWithSaleOrderValue = 1
                End If
                ' Grid columns, the department-function ID and menu/button visibility are all set
                ' from the tag before any loader runs. The loaders therefore bind into a grid
                ' already shaped for the chosen state.
                CreateGridColumn(e.Item.Tag)
                Me.mCompanyDepFunctionID = e.Item.Tag
                MenuItemAndButtonVisible(e.Item.Tag)
                pnlInnerTop.Visible = True
                ' CurrentState is the tag minus one, so a tag of 10 stores 9.
                Me.CurrentState = e.Item.Tag - 1
                Me.lviCurrentItem = e.Item
                ' Every state except 11 clears bRefreshStatus. Selecting state 11 leaves the flag
                ' with whatever value it already had.
                If CInt(e.Item.Tag) <> 11 Then _
                    Me.bRefreshStatus = False
                ' The cursor is reset below on the normal path and in the catch.
                Me.Cursor = Cursors.WaitCursor
                ' Each case names a filter layout for DrowFilter, passing either the tag or 0, and
                ' then calls the matching loader. A tag with no case still gets the column, button
                ' and state setup above, but nothing is loaded, so the grid keeps its previous
                ' rows.
                Select Case CInt(e.Item.Tag)
                    Case 10
                        DrowFilter("ListPendingPickLists", 10)
                        ListPendingPickLists()
                        If Not (Me.dt Is Nothing) Then
                            If Me.dt.Rows.Count > 0 Then
                                Dim foundRows() As System.Data.DataRow
                                ' Looks up this state's row in Me.dt, the form's function table;
                                ' tag 10 builds the filter "CompanyDepartmentFunctionID=10". If dt
                                ' is Nothing, empty, or has no matching row, the button keeps its
                                ' designer text and image.
                                foundRows = Me.dt.Select("CompanyDepartmentFunctionID=" & CInt(e.Item.Tag))
                                If Not (foundRows Is Nothing) Then
                                    If foundRows.Length > 0 Then
                                        ' IIf evaluates both branches, and DBNull is mapped to ""
                                        ' so a null or blank MainActionName leaves the button
                                        ' unchanged. A non-blank name replaces the caption, and
                                        ' the image is dropped so the text is shown alone.
                                        If IIf(IsDBNull(foundRows(0)("MainActionName")), "", foundRows(0)("MainActionName")) <> "" Then
                                            Me.btnWarehouse_PickListPending_PrintPickLists.Text = foundRows(0)("MainActionName")
                                            Me.btnWarehouse_PickListPending_PrintPickLists.Image = Nothing
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ' Same MainActionName lookup as state 10, applied here to the despatch button.
                    Case 11
                        DrowFilter("ListPendingDespatch", 11)
                        ListPendingDespatch()
                        If Not (Me.dt Is Nothing) Then
                            If Me.dt.Rows.Count > 0 Then
                                Dim foundRows() As System.Data.DataRow
                                foundRows = Me.dt.Select("CompanyDepartmentFunctionID=" & CInt(e.Item.Tag))
                                If Not (foundRows Is Nothing) Then
                                    If foundRows.Length > 0 Then
                                        If IIf(IsDBNull(foundRows(0)("MainActionName")), "", foundRows(0)("MainActionName")) <> "" Then
                                            Me.btnWarehouse_DespatchPending_Despatch.Text = foundRows(0)("MainActionName")
                                            Me.btnWarehouse_DespatchPending_Despatch.Image = Nothing
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Case 16
                        DrowFilter("ListPendingDespatchCollection", 0)
                        ListPendingDespatchCollection()
                    Case 17
                        DrowFilter("ListPendingDespatchDelivery", 0)
                        ListPendingDespatchDelivery()
                    Case 18
                        DrowFilter("ListPendingPOApproval", 0)
                        ListPendingPOApproval()
                    Case 19
                        DrowFilter("ListPendingPOSupplierDelivery", 0)
                        ListPendingPOSupplierDelivery()
                    Case 12
                        DrowFilter("ListPendingFulfilmentInvoice", 0)
                        ListPendingFulfilmentInvoice()
                    ' The sale-order states 7, 34, 35 and 37 pass their own tag to DrowFilter.
                    ' States 3, 1, 2, 4 and 9 share the same loader with different status values,
                    ' but only state 9 also passes its tag; the rest pass 0.
                    Case 7
                        DrowFilter("ListSaleOrders", 7)
                        ListSaleOrders(mCommon.SaleOrderStatus.UnapprovedOrder, 1)
                    Case 34
                        DrowFilter("ListSaleOrders", 34)
                        ListSaleOrders(mCommon.SaleOrderStatus.OrderValidatePending, 1)
                    Case 35
                        DrowFilter("ListSaleOrders", 35)
                        ListSaleOrders(mCommon.SaleOrderStatus.OrderValidatingFailed, 1)
                    Case 37
                        DrowFilter("ListSaleOrders", 37)
                        ListSaleOrders(mCommon.SaleOrderStatus.IdentityPending, 1)
                    ' With the credit-control system setting off, state 32 sets no filter and runs
                    ' no loader, so the grid keeps what the previous state loaded.
                    Case 32
                        If mbSystemSettingCreditControl = True Then
                            DrowFilter("ListPendingCreditControl", 0)
                            ListPendingCreditControl()
                        End If
                    ' The connection states 6, 8, 5 and 13 share the ListConnections filter layout
                    ' and differ only in the search routine and connection status passed.
                    Case 6
                        DrowFilter("ListConnections", 0)
                        CreditCheckPendingConnectionSearch(mCommon.ConnectionStatus.CreditCheckPending)
                    Case 3
                        DrowFilter("ListSaleOrders", 0)
                        ListSaleOrders(mCommon.SaleOrderStatus.Cv2AvsCheckPending, 1)
                    Case 1
                        DrowFilter("ListSaleOrders", 0)
                        ListSaleOrders(mCommon.SaleOrderStatus.IncompleteOrder, 1)
                    Case 8
                        DrowFilter("ListConnections", 0)
                        PACNumberPendingConnectionSearch(mCommon.ConnectionStatus.PACNumberPending)
                    Case 2
                        DrowFilter("ListSaleOrders", 0)
                        ListSaleOrders(mCommon.SaleOrderStatus.POPending, 1)
                    Case 5
                        DrowFilter("ListConnections", 0)
                        ProofPendingConnectionSearch(mCommon.ConnectionStatus.ProofPending)
                    Case 4
                        DrowFilter("ListSaleOrders", 0)
                        ListSaleOrders(mCommon.SaleOrderStatus.QuotationPending, 1)
                    Case 13
                        DrowFilter("ListConnections", 0)
                        ConnectionPendingConnectionSearch(mCommon.ConnectionStatus.PendingConnection)
                    Case 14
                        DrowFilter("ListPendingSupplierCreditNote", 0)
                        ListPendingSupplierCreditNote()
                    Case 15
                        DrowFilter("ListPendingSupplierInvoicePayment", 0)
                        ListPendingSupplierInvoicePayment()
                    Case 9
                        DrowFilter("ListSaleOrders", 9)
                        ListSaleOrders(mCommon.SaleOrderStatus.StockAllocationPending, 1)
                    Case 20
                        DrowFilter("ListPendingInvoice", 0)
                        ListPenddingInvoices()
                    Case 21
                        DrowFilter("ListIncompleteReturns", 0)
                        ListIncomplteReturns()
                    ' State 22 only sets the filter layout; no search runs for it here.
                    Case 22
                        DrowFilter("ListProofsReviewPending", 0)
                    Case 23
                        DrowFilter("ListDespatchPendingReservedPO", 0)
                        ListDespatchPendingReservedPO()
                    ' Returns reuse the UnapprovedOrder status with their own loader. The tag 24
                    ' matches the one that set bWithSaleOrderValue above.
                    Case 24
                        DrowFilter("ListReturnSaleOrders", 24)
                        ListReturnSaleOrders(mCommon.SaleOrderStatus.UnapprovedOrder, 1)
                    Case 25
                        DrowFilter("Confirmationpendingrejectedreturneditems", 0)
                        ListConfirmationPendingRejected()
                    Case 26
                        DrowFilter("ListRejectedPO", 0)
                        ListPendingPORejected()
                    ' States 27 and 28 run the same loader and differ only in the tag handed to
                    ' DrowFilter.
                    Case 27
                        DrowFilter("ListRejectedOrders", 27)
                        ListRejectedOrders()
                    Case 28
                        DrowFilter("ListRejectedOrders", 28)
                        ListRejectedOrders()
                    Case 29
                        DrowFilter("ListDealerConnections", 29)
                        ListDealerConnections()
                    Case 30
                        DrowFilter("ListSingleInvoiceSaleOrders", 0)
                        ListSingleInvoiceSaleOrders()
                    Case 31
                        DrowFilter("ListCustomerReceivePending", 0)
                        ListPendingCustomerReceive()
                    Case 33
                        DrowFilter("ListDistributionInvoicePending", 0)
                        ListDistributionInvoicePending()
                    Case 36
                        DrowFilter("CallsWithOutAudioClips", 0)
                        ListCustomerCallsWithOutAudioClips()
                    Case 38
                        DrowFilter("ListPendingDocumentPrint", 0)
                        ListPendingDocumentPrint()
                        ' Same MainActionName lookup again, this time relabelling the
                        ' document-print button for tag 38.
                        If Not (Me.dt Is Nothing) Then
                            If Me.dt.Rows.Count > 0 Then
                                Dim foundRows() As System.Data.DataRow
                                foundRows = Me.dt.Select("CompanyDepartmentFunctionID=" & CInt(e.Item.Tag))
                                If Not (foundRows Is Nothing) Then
                                    If foundRows.Length > 0 Then
                                        If IIf(IsDBNull(foundRows(0)("MainActionName")), "", foundRows(0)("MainActionName")) <> "" Then
                                            Me.btnDocumentPrint.Text = foundRows(0)("MainActionName")
                                            Me.btnDocumentPrint.Image = Nothing
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Case 39
                        DrowFilter("ListPrintPenddingInvoices", 0)
                        ListPrintPenddingInvoices()
                    ' State 40 is the only case that sets up data before calling DrowFilter. The
                    ' invoice panel is hidden and the sale-order From date moved 30 days before
                    ' now before either loader runs, so both loaders see that date.
                    ' mbFulfillmentDespatchPending is then set and not cleared in this handler.
                    Case 40
                        Me.pnlAccountsFulfilmentInvoicePending.Visible = False
                        Me.dtpSaleOrderFrom.Value = Date.Now.AddDays(-30)
                        ListFulfilmentDespatchPending()
                        FulfillmentDespatchPending()
                        Me.mbFulfillmentDespatchPending = True
                        DrowFilter("ListFullfilmentDespatchPending", 40)
                    Case 44
                        DrowFilter("ListDealerReturnReceivePending", 0)
                        ListDealerReturnReceivePending()
                    ' States 41, 42 and 43 share ListDealerReturn and differ only by the mode
                    ' passed: 1, 2 or 3.
                    Case 41
                        DrowFilter("ListIncompleteDealerReturn", 0)
                        ListDealerReturn(1)
                    Case 42
                        DrowFilter("ListDealerReturnAuthorizationPending", 0)
                        ListDealerReturn(2)
                    Case 43
                        DrowFilter("ListRejectedDealerReturns", 0)
                        ListDealerReturn(3)
                    ' bSuspendedConnection is set for state 45 and never cleared in this handler,
                    ' so it stays True after other states are selected.
                    Case 45
                        bSuspendedConnection = True
                        DrowFilter("ListSuspendedConnections", 0)
                        ListSuspendedConnections()
                    Case 46
                        DrowFilter("ListEquipmentPending", 0)
                        ListEquipmentPendingConnection(mCommon.ConnectionStatus.CreateConnection)
                    Case 53
                        DrowFilter("LayAwaySales", 0)
                        ListLayawaySaleOrders()
                    Case 47
                        DrowFilter("DefectItemReceivePending", 0)
                        Me.ListDefectitemreceivepending()
                    Case 48
                        DrowFilter("DefectItemInspectionPending", 0)
                        Me.ListRepairitemInspectionpending()
                    Case 49
                        DrowFilter("DefectItemRepairInprogress", 0)
                        ListRepairitemInProgress()
                    Case 50
                        DrowFilter("Loanphonereturnpending", 0)
                        ListLoanPhoneReturnpending()
                    Case 51
                        DrowFilter("DefectItemCheckout", 0)
                        ListDefectItemCheckout()
                    ' State 52 only rebinds lookups; it loads no list into the grid.
                    Case 52
                        DrowFilter("DealerApprovalProcess", 0)
                        BindLookups()

                End Select
                ' Restores the cursor on the normal path. A deselection never changes it because
                ' the whole block is skipped.
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ' An exception from any setup step or loader ends the handler here. The cursor is
            ' reset so it is not left as the wait cursor, and the message is shown. Setup steps
            ' after the failing one are skipped.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid for state 47 with the tab's filters: optional user, defect reference,
    ''' customer, phone, date range, product and trackable number. The search is scoped to the
    ''' logged-in site and dealer.
    ''' </summary>
    Private Sub ListDefectitemreceivepending()
        Try
            Dim ds As DataSet
            ' The authentication value is stored on a proxy shared through Common.oWS. Each loader
            ' resets it from cSession before calling, so the request carries the current session's
            ' user name and password.
            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim iUserID As Integer = 0
            Dim iSiteID As Integer = 0

            ' txtUser.Tag holds the chosen user's ID. When no user has been picked, the Tag stays
            ' unset, the test fails, and 0 is sent as the user filter.
            If Me.txtUser.Tag <> Nothing Then
                iUserID = Me.txtUser.Tag
            End If

            ds = Calritro.View.Common.Common.oWS.RepairItemRecievingPendingSearchForManager(iUserID, _
                                                                                             cSession.LogedInSiteID, _
                                                                                             Me.txtDefectRef.Text.Trim, _
                                                                                             Me.txtCustomer21.Text.Trim, _
                                                                                             Me.txtPhoneNo21.Text.Trim, _
                                                                                             Me.dtpDateFrom.Value, _
                                                                                             Me.dtpDateTo.Value, _
                                                                                             Me.txtProduct.Text.Trim, _
                                                                                             Me.txtTrackableNumber.Text, _
                                                                                             cSession.DealerCode)
            ' Binds the DefaultView of the first returned table, then sorts on its Date column. If
            ' the result has no Date column, Columns returns Nothing, Sort throws, and the catch
            ' below shows the error.
            Me.dgvDetails.DataSource = ds.Tables(0).DefaultView
            dgvDetails.Sort(dgvDetails.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvDetails.Update()

        Catch ex As Exception
            ' Shows the full exception text, stack trace included, unlike the short message box
            ' used by the selection handler.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid for state 48 the same way as ListDefectitemreceivepending, but reads the
    ''' 22-suffixed controls and calls the inspection-pending search.
    ''' </summary>
    Private Sub ListRepairitemInspectionpending()
        Try
            Dim ds As DataSet
            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim iUserID As Integer = 0
            Dim iSiteID As Integer = 0

            ' 0 is sent for the user when txtUser22 has no user ID in its Tag.
            If Me.txtUser22.Tag <> Nothing Then
                iUserID = Me.txtUser22.Tag
            End If

            ds = Calritro.View.Common.Common.oWS.RepairItemInspectionPendingSearchForManager(iUserID, _
                                                                                   cSession.LogedInSiteID, _
                                                                                       Me.txtDefectRef22.Text.Trim, _
                                                                                       Me.txtCustomer22.Text.Trim, _
                                                                                       Me.txtPhoneNo22.Text.Trim, _
                                                                                       Me.dtpDateFrom22.Value, _
                                                                                       Me.dtpDateTo22.Value, _
                                                                                       Me.txtProduct22.Text.Trim, _
                                                                                            Me.txtTrackableNo22.Text.Trim, _
                                                                                             cSession.DealerCode)
            Me.dgvDetails.DataSource = ds.Tables(0).DefaultView
            dgvDetails.Sort(dgvDetails.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvDetails.Update()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Default layaway load for state 53. It normalises the date pickers, sets the site picker's
    ''' enabled state from the user's rights, and resets the contract dropdown. It then fetches and
    ''' binds every layaway order for the logged-in site.
    ''' </summary>
    Private Sub ListLayawaySaleOrders()
        Try
            Dim dtSaleOrderFrom, dtSaleOrderTo, dtExpiryDate As Date
            Dim oCompressedDs As Byte()
            Dim oDs As DataSet
            Dim oDv As DataView
            Dim iUncompressedSize As Integer
            Dim strCustomerType As String

            ' A checked picker passes only its date part: ToShortDateString drops the time, and
            ' assigning back to a Date converts the string again. An unchecked picker sends the
            ' fixed 1800 date instead of leaving the filter empty.
            If dtpSaleDateFrom.Checked = True Then
                dtSaleOrderFrom = dtpSaleDateFrom.Value.ToShortDateString
            Else
                dtSaleOrderFrom = CDate("01/01/1800")
            End If

            If dtpSaleDateTo.Checked = True Then
                dtSaleOrderTo = dtpSaleDateTo.Value.ToShortDateString
            Else
                dtSaleOrderTo = CDate("01/01/1800")
            End If

            If dtpExpiryDate.Checked = True Then
                dtExpiryDate = dtpExpiryDate.Value.ToShortDateString
            Else
                dtExpiryDate = CDate("01/01/1800")
            End If

            If rbInstore.Checked = True Then
                strCustomerType = rbInstore.Text
            Else
                strCustomerType = rbWithCustomer.Text
            End If

            Dim varVerifyLayaway As Boolean
            ' Right 10052 at level 2 only enables or disables the site picker here. This default
            ' load always queries the logged-in site, whatever the right says.
            varVerifyLayaway = frmUserRightsValidate.VerifyUserRight(10052, 2, cSession.LogedInEmployeeID, False)
            If varVerifyLayaway = True Then
                Me.cmbSite.Enabled = True
            Else
                Me.cmbSite.Enabled = False
            End If

            '------------------------Initialize the dropdows------------------------------
            Me.cmbContract.DropDownStyle = ComboBoxStyle.DropDownList
            ' The contract dropdown is rebuilt on every default load, so any earlier choice is
            ' lost and the first entry, the translated "<< All >>", is selected again.
            Me.cmbContract.Items.Clear()
            Me.cmbContract.Items.Add(Calritro.View.Common.mCommon.TranslateText("<< All >>", ""))
            Me.cmbContract.Items.Add("Contract Only")
            Me.cmbContract.Items.Add("Non-Contract Only")
            Me.cmbContract.SelectedIndex = 0
         
            '-----------------------------------------------------------------------------

            oCompressedDs = Calritro.View.Common.Common.oWS.SaleOrderLayawayListByteList(cSession.LogedInSiteID, _
                                                                     Me.txtSaleOrder.Text.Trim, _
                                                                     Me.cmbEmployee.SelectedValue, _
                                                                     dtSaleOrderFrom, _
                                                                     dtSaleOrderTo, _
                                                                     dtExpiryDate, _
                                                                     Me.txtCustomerName.Text.Trim, _
                                                                     Me.txtProductCode.Text.Trim, Me.TxtTrackableNo.Text.Trim, "", _
                                                                     2, _
                                                                     cSession.DealerCode)

            '------------------------Decompress the CompressDataSet------------------------------
            oDs = mCommon.DecompressDataSet(oCompressedDs, iUncompressedSize)
            ' The decompressed DataSet must contain a table named tblSaleOrder. If it does not,
            ' Tables returns Nothing and reading DefaultView throws, which the catch reports.
            oDv = oDs.Tables("tblSaleOrder").DefaultView
            Me.dgvDetails.DataSource = oDv
            ' Row recolouring needs the rows to be bound first, so it runs after DataSource is
            ' set.
            Me.changeColorForExpireLayAway()
            '--------------------------------------------------------------------------------------
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the layaway search with the filters the user has set. It adds a site choice, customer
    ''' type and contract filter that the default load fixes to the logged-in site, "" and 2.
    ''' </summary>
    Private Sub CustomSearchListLayawaySaleOrders()
        Try
            Dim varVerifyLayaway As Boolean
            varVerifyLayaway = frmUserRightsValidate.VerifyUserRight(10052, 2, cSession.LogedInEmployeeID, False)
            Dim iSiteId As String
            ' Users holding right 10052 at level 2 search the site chosen in cmbSite. Everyone
            ' else is held to the logged-in site, and the picker is disabled here as well.
            If varVerifyLayaway = True Then
                iSiteId = Me.cmbSite.SelectedValue
            Else
                Me.cmbSite.Enabled = False
                iSiteId = cSession.LogedInSiteID
            End If

            Dim dtSaleOrderFrom, dtSaleOrderTo, dtExpiryDate As Date
            Dim oCompressedDs As Byte()
            Dim oDs As DataSet
            Dim oDv As DataView
            Dim iUncompressedSize As Integer
            Dim strCustomerType As String
            If dtpSaleDateFrom.Checked = True Then
                dtSaleOrderFrom = dtpSaleDateFrom.Value.ToShortDateString
            Else
                dtSaleOrderFrom = CDate("01/01/1800")
            End If


            If dtpSaleDateTo.Checked = True Then
                dtSaleOrderTo = dtpSaleDateTo.Value.ToShortDateString
            Else
                dtSaleOrderTo = CDate("01/01/1800")
            End If

            If dtpExpiryDate.Checked = True Then
                dtExpiryDate = dtpExpiryDate.Value.ToShortDateString
            Else
                dtExpiryDate = CDate("01/01/1800")
            End If

            ' If neither radio button is checked, an empty customer type is sent.
            If rbInstore.Checked = True Then
                strCustomerType = rbInstore.Text
            ElseIf rbWithCustomer.Checked = True Then
                strCustomerType = rbWithCustomer.Text
            Else
                strCustomerType = ""
            End If

            Dim strContract As String
            ' Maps the dropdown text to a code: the translated "<< All >>" gives 2, "Contract
            ' Only" gives 1, and anything else, including "Non-Contract Only", gives 0. Option
            ' Compare Text makes these matches ignore case. The code is stored back into the
            ' String variable, so a "Contract Only" choice sends "1".
            strContract = CStr(Me.cmbContract.SelectedItem)
            If strContract = Calritro.View.Common.mCommon.TranslateText("<< All >>", "") Then
                strContract = 2
            ElseIf strContract = "Contract Only" Then
                strContract = 1
            Else
                strContract = 0
            End If

            ' Unchecked pickers both become the 1800 date, so this check fires only in mixed
            ' cases. For example, a checked From date with an unchecked To date gives a To of
            ' 1800, which is earlier than From. The message does not stop the method; the search
            ' below still runs with those dates.
            If dtSaleOrderTo < dtSaleOrderFrom Then
                MessageBox.Show("Please select a correct date format", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

            oCompressedDs = Calritro.View.Common.Common.oWS.SaleOrderLayawayListByteList(iSiteId, _
                                                                    Me.txtSaleOrder.Text.Trim, _
                                                                    Me.cmbEmployee.SelectedValue, _
                                                                    dtSaleOrderFrom, _
                                                                    dtSaleOrderTo, _
                                                                    dtExpiryDate, _
                                                                    Me.txtCustomerName.Text.Trim, _
                                                                    Me.txtProductCode.Text.Trim, _
                                                                    Me.TxtTrackableNo.Text.Trim, _
                                                                    strCustomerType, _
                                                                    strContract, _
                                                                    cSession.DealerCode)
            ' Decompression and binding match ListLayawaySaleOrders, so the same tblSaleOrder
            ' table name is required.
            oDs = mCommon.DecompressDataSet(oCompressedDs, iUncompressedSize)
            oDv = oDs.Tables("tblSaleOrder").DefaultView
            Me.dgvDetails.DataSource = oDv
            Me.changeColorForExpireLayAway()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid for state 49 with repair items in progress. Besides the allocated user, it
    ''' can narrow the search to an internal site or a supplier team.
    ''' </summary>
    Private Sub ListRepairitemInProgress()
        Try
            Dim ds As DataSet
            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim iAllocationUser As Integer = 0
            ' txtUser23.Tag supplies the allocated user's ID; 0 is sent when no user is set.
            If Me.txtUser23.Tag <> Nothing Then
                iAllocationUser = Me.txtUser23.Tag
            End If

            Dim iTeamID As Integer = 0
            Dim iSiteID As Integer = 0

            ' Only the checked radio button's dropdown is read. Convert.ToInt32 turns a Nothing
            ' SelectedValue into 0, so an empty dropdown sends 0, just as an unchecked option
            ' does.
            If Me.rbInternal.Checked Then
                iSiteID = Convert.ToInt32(Me.cmbInternal.SelectedValue)
            End If

            If Me.rbSupplier.Checked Then
                iTeamID = Convert.ToInt32(Me.cmbSupplier.SelectedValue)
            End If

            ' The logged-in site is always sent as its own argument, separately from the
            ' internal-site choice. rbAll.Checked is passed as a Boolean alongside the site and
            ' team IDs.
            ds = Calritro.View.Common.Common.oWS.RepairInprogressSearchForManager(iAllocationUser, _
                                                                                    cSession.LogedInSiteID, _
                                                                                    Me.txtDefectRef23.Text.Trim, _
                                                                                    Me.txtCustomer23.Text.Trim, _
                                                                                    Me.txtPhone23.Text.Trim, _
                                                                                    Convert.ToDateTime(Me.dtpFromDate23.Value), _
                                                                                    Convert.ToDateTime(Me.dtpToDate23.Value), _
                                                                                    Me.rbAll.Checked, _
                                                                                    iSiteID, _
                                                                                    iTeamID, _
                                                                                    Me.txtTrackableNoRepairInprogress.Text.Trim, _
                                                                                    cSession.DealerCode)

            Me.dgvDetails.DataSource = ds.Tables(0).DefaultView
            dgvDetails.Sort(dgvDetails.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvDetails.Update()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid for state 50 with loan-phone returns pending. It follows the same
    ''' credentials, user-ID, bind and Date-sort sequence as the other repair loaders, using the
    ''' 24-suffixed controls and the loan-phone product filter.
    ''' </summary>
    Private Sub ListLoanPhoneReturnpending()
        Try
            Dim ds As DataSet
            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim iUserID As Integer = 0

            ' 0 is sent as the user filter when txtUser24 carries no user ID.
            If Me.txtUser24.Tag <> Nothing Then
                iUserID = Me.txtUser24.Tag
            End If

            ds = Calritro.View.Common.Common.oWS.LoanPhoneReturnPendingSearchForManager(iUserID, _
                                                                                         cSession.LogedInSiteID, _
                                                                                         Me.txtDefectRef24.Text.Trim, _
                                                                                         Me.txtCustomer24.Text.Trim, _
                                                                                         Me.txtPhoneNo24.Text.Trim, _
                                                                                         Me.dtpFromDate24.Value, _
                                                                                         Me.dtpToDate24.Value, _
                                                                                          Me.txtLoanPhoneProduct24.Text.Trim, _
                                                                                          Me.txtTrackableNoLoanPhone.Text.Trim, _
                                                                                             cSession.DealerCode)
            Me.dgvDetails.DataSource = ds.Tables(0).DefaultView
            dgvDetails.Sort(dgvDetails.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvDetails.Update()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid for state 51 with checked-out defect items. It uses the 25-suffixed controls
    ''' and, unlike the receive and inspection searches, sends no product filter.
    ''' </summary>
    Private Sub ListDefectItemCheckout()
        Try
            Dim ds As DataSet
            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim iUserID As Integer = 0

            ' txtUser25.Tag supplies the user ID; 0 is sent when it is unset.
            If Me.txtUser25.Tag <> Nothing Then
                iUserID = Me.txtUser25.Tag
            End If

            ds = Calritro.View.Common.Common.oWS.RepairItemCheckOutSearchForManager(iUserID, _
                                                                            cSession.LogedInSiteID, _
                                                                            Me.txtDefectRef25.Text.Trim, _
                                                                            Me.txtCustomer25.Text.Trim, _
                                                                            Me.txtPhone25.Text.Trim, _
                                                                            Convert.ToDateTime(Me.dtpDateFrom25.Value), _
                                                                            Convert.ToDateTime(Me.dtpDateTo25.Value), Me.txtTrackableNoDefCheckOut.Text.Trim, _
                                                                            cSession.DealerCode)
            ' As in the other repair loaders, the result must carry a Date column for the sort.
            ' Otherwise the exception text is shown and the grid keeps the unsorted new rows.
            Me.dgvDetails.DataSource = ds.Tables(0).DefaultView
            dgvDetails.Sort(dgvDetails.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvDetails.Update()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
