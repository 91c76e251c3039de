' Loads the manager screen's grid from the web service for several work queues and decides which
' menu items, panels and buttons show for the chosen state. Each List method asks oWS for a
' DataSet, mostly as compressed bytes unpacked by mCommon.DecompressDataSet, then adds or filters
' columns and binds a DataView to dgvDetails, so whichever list ran last owns the grid.
' MenuItemAndButtonVisible matches control Tag values against a CompanyDepartmentFunction and
' stores that value on btnSaleOrder, other buttons and dgvDetails.Tag so it travels with the
' controls. Option Compare Text makes string comparisons with = in this file ignore case, which
' affects the status and menu text checks.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Web
Imports Salestar.PDFGenarator
Imports callarel.StockEnquiry
Imports calritro.cardtransaction
Imports BelraTix
Imports Spire.Pdf

Imports Spire.Pdf.Graphics
Imports Spire.Pdf.Fields
Imports callarel.Salestar.View.StockEnquiry
Imports Calritro.View.Common
Imports Calritro.View.Sale

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Builds the dealer connection list in three passes. It fetches this dealer's connection rows,
    ''' then checks each row's own server and credentials through ConnectionValidate and fills in
    ''' counts or an error message. Last, it binds the table to dgvDetails and locks the tick box on
    ''' rows with nothing to take. A failure at any point, including one bad server reply, stops the
    ''' whole method and shows a message box, and the grid keeps its previous source.
    ''' </summary>
    Private Sub ListDealerConnections()
        Dim bytDataSet() As Byte
        Dim ErrDataColumn As DataColumn
        Dim ImportExportDataColumn As DataColumn
        Dim PendingDataColumn As DataColumn
        Dim ServiceProviderIDDataColumn As DataColumn
        Dim ServiceProviderDataColumn As DataColumn

        Dim dsConnectionDetails As DataSet
        Dim dsConnections As DataSet
        Dim imItem As DataRow
        Dim PivotaResult As Object
        Dim ws As ws.wsMain


        Dim iSelect As Integer
        Dim irSelect As DataGridViewRow

        Try
            ' The wait cursor is reset in the Finally block, so it comes back even when a service
            ' call throws.
            Cursor = Cursors.WaitCursor
            dsConnections = oWS.DirectAccessDealerConnections(cSession.DealerCode)

            ErrDataColumn = New DataColumn
            ImportExportDataColumn = New DataColumn
            PendingDataColumn = New DataColumn
            ServiceProviderIDDataColumn = New DataColumn
            ServiceProviderDataColumn = New DataColumn

            ErrDataColumn.ColumnName = "Error"
            ErrDataColumn.DataType = System.Type.GetType("System.String")
            ErrDataColumn.DefaultValue = ""

            ImportExportDataColumn.ColumnName = "ImportExport"
            ImportExportDataColumn.DataType = System.Type.GetType("System.Int64")
            ImportExportDataColumn.DefaultValue = 0

            PendingDataColumn.ColumnName = "Pending"
            PendingDataColumn.DataType = System.Type.GetType("System.Int64")
            PendingDataColumn.DefaultValue = 0

            ServiceProviderIDDataColumn.ColumnName = "ServiceProviderID"
            ServiceProviderIDDataColumn.DataType = System.Type.GetType("System.Int64")
            ServiceProviderIDDataColumn.DefaultValue = 0

            ServiceProviderDataColumn.ColumnName = "ServiceProvider"
            ServiceProviderDataColumn.DataType = System.Type.GetType("System.String")
            ServiceProviderDataColumn.DefaultValue = ""

            ' Columns added by name alone are typed as String and start as DBNull in the rows
            ' already present, so the numbers written below are stored as text, for example 0
            ' becomes "0".
            dsConnections.Tables("tblDealerConnections").Columns.Add("Error")
            dsConnections.Tables("tblDealerConnections").Columns.Add("ImportExport")
            dsConnections.Tables("tblDealerConnections").Columns.Add("Pending")
            dsConnections.Tables("tblDealerConnections").Columns.Add("ServiceProviderID")
            dsConnections.Tables("tblDealerConnections").Columns.Add("ServiceProvider")

            ' Each row is validated against its own ServerURL, so one slow or unreachable server
            ' delays the whole list before anything is bound.
            For Each imItem In dsConnections.Tables("tblDealerConnections").Rows
                PivotaResult = ConnectionValidate(imItem("ServerURL").ToString.Trim, imItem("DealerCode").ToString.Trim, imItem("LoginName").ToString.Trim, imItem("Password").ToString.Trim)


                ' Rows get values only for results 1 to 5. Any other result, such as the 0 that
                ' CInt gives for a Nothing reply, matches no case and leaves all five added
                ' columns DBNull for that row.
                Select Case PivotaResult
                    Case 1
                        imItem("Error") = ""

                        ' A new proxy is made per row because each connection may point at a
                        ' different ServerURL, and the shared oWS must keep its own address.
                        ws = New ws.wsMain
                        ws.Url = imItem("ServerURL").ToString.Trim
                        ' An unchecked date picker sends the literal "01/01/1800" through CDate in
                        ' place of its value. The network comes from cmbNetworks, so that combo
                        ' must hold a value that CInt accepts before this list is loaded.
                        dsConnectionDetails = ws.ConnectionDetailsForDirectExporting(CInt(cmbNetworks.SelectedValue), imItem("LoginName").ToString.Trim, imItem("Password").ToString.Trim, CDate(IIf(dtp29From.Checked, dtp29From.Value.Date, "01/01/1800")), CDate(IIf(dtp29To.Checked, dtp29To.Value.Date, "01/01/1800")), 0, imItem("DealerCode").ToString.Trim, 3)

                        ' Only the first row of tblConnection is read. If the server returns an
                        ' empty table, Rows(0) throws and the catch block ends the whole listing.
                        imItem("ImportExport") = dsConnectionDetails.Tables("tblConnection").Rows(0).Item("Export")
                        imItem("Pending") = dsConnectionDetails.Tables("tblConnection").Rows(0).Item("Pending")
                        imItem("ServiceProviderID") = dsConnectionDetails.Tables("tblConnection").Rows(0).Item("ServiceProviderID")
                        imItem("ServiceProvider") = dsConnectionDetails.Tables("tblConnection").Rows(0).Item("ServiceProvider")


                    ' Results 2 to 5 zero the counts so that the read-only pass below locks these
                    ' rows. ServiceProvider is left DBNull, and only Error tells the user why.
                    Case 2
                        imItem("Error") = "Login Name or Password is invalid"
                        imItem("ImportExport") = 0
                        imItem("Pending") = 0
                        imItem("ServiceProviderID") = 0

                    Case 3
                        imItem("Error") = "This user has no right to import connections from distributor system"
                        imItem("ImportExport") = 0
                        imItem("Pending") = 0
                        imItem("ServiceProviderID") = 0

                    Case 4
                        imItem("Error") = "Supplier not defined for the employee"
                        imItem("ImportExport") = 0
                        imItem("Pending") = 0
                        imItem("ServiceProviderID") = 0

                    Case 5
                        imItem("Error") = "Dealer code or Service (Server URL) is invalid"
                        imItem("ImportExport") = 0
                        imItem("Pending") = 0
                        imItem("ServiceProviderID") = 0
                End Select
            Next


            ' Binding the table's DefaultView lets the grid sort and filter without changing the
            ' rows in dsConnections.
            dgvDetails.DataSource = dsConnections.Tables("tblDealerConnections").DefaultView

            ' A row stays selectable if either count is above zero. For example, Export 5 with
            ' Pending 0 can be ticked, while 0 and 0, which every failed validation writes, makes
            ' bSelect read-only. The Value comparison is late-bound, so the text "0" compares
            ' equal to the number 0.
            For Each irSelect In dgvDetails.Rows
                If irSelect.Cells("ImportExport").Value = 0 AndAlso irSelect.Cells("Pending").Value = 0 Then
                    dgvDetails.Rows.Item(irSelect.Index).Cells("bSelect").ReadOnly = True
                End If
            Next

        Catch ex As Exception
            ' Every error in this method ends up in this one message, so a failure on one
            ' connection hides the results of the rows already checked.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Asks the server at sServerURL to validate the distributor employee and returns its code as
    ''' an Integer. ListDealerConnections reads 1 as success, and 2 to 5 as invalid login, no import
    ''' right, no supplier and bad dealer code or URL.
    ''' </summary>
    Private Function ConnectionValidate(ByVal sServerURL As String, ByVal sDealerCode As String, ByVal sLoginName As String, ByVal sPassword As String) As Integer

        Dim ws As ws.wsMain
        Dim PivotaResult As Object

        Try

            ws = New ws.wsMain
            ws.Url = sServerURL
            ' The proxy's address is changed before the call, so the request goes to the row's
            ' server rather than the proxy's default one.
            PivotaResult = ws.ValidateDistributerEmployeeByVal(sDealerCode, sLoginName, sPassword)
            ' CInt turns a Nothing reply into 0 and throws on text that is not a number. The throw
            ' is caught below and becomes 5.
            Return CInt(PivotaResult)

        Catch ex As Exception
            ' Any exception, including a bad or unreachable URL, is reported as 5. The row then
            ' shows the invalid dealer code or server URL message.
            Return 5
        End Try

    End Function

    ''' <summary>
    ''' Lists rejected sale orders for the manager, adds a Boolean bSelect column for ticking, and
    ''' shows them oldest first by SaleDate.
    ''' </summary>
    Private Sub ListRejectedOrders()

        Dim bytDataSet() As Byte
        Dim dsRejectedOrders As DataSet
        Dim decDecompressedBytes As Integer
        Dim ctlDataColumn As DataColumn

        Dim iEmployeeID As Integer

        'use saleOrderSearch but only include rejects
        Try

            ' The value sent in the employee parameter depends only on whether the current list
            ' item's Tag is 27. CInt throws on a Tag that cannot convert, and the catch block
            ' reports that.
            If CInt(lviCurrentItem.Tag) = 27 Then
                iEmployeeID = 1
            Else
                iEmployeeID = 2
            End If

            ' Both date arguments are always the fixed "01/01/1800" text, so this list takes no
            ' date range from the form. Order reference, channel and customer come from the page 2
            ' filters.
            bytDataSet = oWS.RejectedOrderListForManagerByte(txt2SaleOrderRef.Text, cSession.LogedInSiteID, cbo2Channel.SelectedValue, "01/01/1800", "01/01/1800", txt2Customer.Text, iEmployeeID, cSession.LogedInEmployeeID, True, cSession.DealerCode)

            ' The service sends the DataSet as compressed bytes. decDecompressedBytes is passed
            ' along to DecompressDataSet together with the bytes.
            dsRejectedOrders = mCommon.DecompressDataSet(bytDataSet, decDecompressedBytes)

            ctlDataColumn = New DataColumn
            ' The default of 0 is converted to False for the Boolean column, so every fetched
            ' order starts unticked.
            ctlDataColumn.ColumnName = "bSelect"
            ctlDataColumn.DataType = System.Type.GetType("System.Boolean")
            ctlDataColumn.DefaultValue = 0
            dsRejectedOrders.Tables("tblSaleOrderSearch").Columns.Add(ctlDataColumn)

            Me.dgvDetails.DataSource = dsRejectedOrders.Tables("tblSaleOrderSearch").DefaultView
            ' Sorting by column name needs SaleDate in the returned table. Without it,
            ' Columns("SaleDate") is Nothing, Sort throws, and the message box shows the error.
            Me.dgvDetails.Sort(Me.dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches sale orders waiting for a fulfilment invoice for the logged-in site, employee and
    ''' dealer, narrowed by the trimmed fulfilment reference, and binds them unchanged.
    ''' </summary>
    Sub ListPendingFulfilmentInvoice()
        Dim bytDataSet() As Byte

        Dim dsPendingFulfilmentInvoice As DataSet
        Dim dvPendingFulfilmentInvoice As DataView

        Dim decDecompressedBytes As Integer

        Try

            bytDataSet = oWS.SaleOrderSearchForPendingFulfilmentInvoiceByte(cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode, txtFulfilmentRef.Text.Trim)
            dsPendingFulfilmentInvoice = mCommon.DecompressDataSet(bytDataSet, decDecompressedBytes)

            dvPendingFulfilmentInvoice = dsPendingFulfilmentInvoice.Tables("tblSaleOrderSearch").DefaultView

            dgvDetails.DataSource = dvPendingFulfilmentInvoice

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Lists supplier credit notes for the manager, filtered by return reference, dispatch
    ''' reference, supplier and a status ID taken from the status combo's text.
    ''' </summary>
    Private Sub ListPendingSupplierCreditNote()

        Dim bytDataSet() As Byte
        Dim dsPendingCreditNote As DataSet
        Dim dvPendingCreditNote As DataView
        Dim decDecompressedBytes As Integer
        Dim iStatusID As Integer

        Try

            iStatusID = 0

            ' Because of Option Compare Text, the match ignores case. "partially credited" gives
            ' 9, "Completed" gives 8, and any other text, including an empty box, keeps 0.
            If Me.CboStatus.Text = "Partially Credited" Then
                iStatusID = 9
            ElseIf Me.CboStatus.Text = "Completed" Then
                iStatusID = 8
            End If

            bytDataSet = oWS.SupplierCreditNotePendingListForManagerByte(cSession.LogedInSiteID, cSession.DealerCode, txtSupplierReturnRef.Text.Trim, txtDispatchRef.Text.Trim, cmb14Supplier.SelectedValue, iStatusID)
            dsPendingCreditNote = mCommon.DecompressDataSet(bytDataSet, decDecompressedBytes)

            dvPendingCreditNote = dsPendingCreditNote.Tables("tblSupplierCreditNote").DefaultView

            dgvDetails.DataSource = dvPendingCreditNote

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Shows goods received notes still awaiting supplier invoice payment. The service search is
    ''' narrowed further on the client, so only unpaid rows of GRN type 1 reach the grid.
    ''' </summary>
    Private Sub ListPendingSupplierInvoicePayment()

        ' Purpose      :   Populate the dgvDetail with relavant information
        Dim bytDataSet() As Byte
        Dim dsPendingSupplierInvoice As DataSet
        Dim dsFillData As DataSet
        Dim dvPendingSupplierInvoice As DataView
        Dim decDecompressedBytes As Integer
        Dim GRNRow() As DataRow

        Try

            dsFillData = New DataSet

            dsPendingSupplierInvoice = mCommon.DecompressDataSet(oWS.PendingSupplierInvoiceSearch(txt5GrnRef.Text.Trim, 0, cSession.LogedInSiteID, cboSupplier.SelectedValue, txt5PurchaseRef.Text, txtDeliveryRef.Text.Trim, cSession.DealerCode), decDecompressedBytes)

            ' Clone copies only the schema, so dsFillData starts with an empty tblGRNSearch. The
            ' grid can then bind to an empty table when nothing matches.
            dsFillData = dsPendingSupplierInvoice.Clone

            If dsPendingSupplierInvoice.Tables("tblGRNSearch").Rows.Count > 0 Then
                ' A null bPaid counts as unpaid through isnull. For example, rows with (bPaid,
                ' GRNTypeID) of (null, 1), (0, 1), (1, 1) and (0, 2) keep only the first two,
                ' which Merge copies into the clone.
                GRNRow = dsPendingSupplierInvoice.Tables("tblGRNSearch").Select("isnull(bPaid,0) = 0 and GRNTypeID=1")
                dsFillData.Merge(GRNRow)
            End If



            dvPendingSupplierInvoice = dsFillData.Tables("tblGRNSearch").DefaultView

            Me.dgvDetails.DataSource = dsFillData.Tables("tblGRNSearch").DefaultView

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lists sale orders due for a single invoice for the logged-in employee and site, filtered by
    ''' channel, order reference and customer, sorted by SaleDate ascending.
    ''' </summary>
    Private Sub ListSingleInvoiceSaleOrders()
        Dim dsSaleOrders As DataSet
        Dim iEmployeeID As Integer

        Dim dvSaleOrders As DataView

        Try

            'Get relevant data
            iEmployeeID = cSession.LogedInEmployeeID

            ' This call returns a DataSet directly rather than compressed bytes, so no
            ' decompression step is needed.
            dsSaleOrders = oWS.SingleInvoiceSaleOrderSearch(cSession.LogedInSiteID, cbo2Channel.SelectedValue, iEmployeeID, cSession.DealerCode, 0, txt2SaleOrderRef.Text.Trim(), txt2Customer.Text)

            dvSaleOrders = dsSaleOrders.Tables("tblSaleOrderSearch").DefaultView

            dgvDetails.DataSource = dvSaleOrders
            dgvDetails.Sort(Me.dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch err As Exception

            ' Unlike the other list methods, errors here show with the exclamation icon rather
            ' than the critical one.
            MsgBox(err.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try

    End Sub

    ''' <summary>
    ''' Sets up the screen for one state. Context menu items and flow-layout panels whose Tag equals
    ''' the state are shown and the rest hidden, then a Select Case turns on the extra panels and
    ''' buttons that state needs. The state is stored on the action buttons' Tag and finally on
    ''' dgvDetails.Tag.
    ''' </summary>
    Private Sub MenuItemAndButtonVisible(ByVal enCompanyDepartmentFunctionID As CompanyDepartmentFunction)
        Dim miItem As ToolStripMenuItem
        Dim pnlPanel As Panel
        Dim Ex As Exception
        Dim stext As String


        Try


            ' The activation date controls are hidden on every call and shown again only for the
            ' two suspended connection states, so they never carry over from a previous state.
            lblActivationDate.Visible = False
            dtpActivationDate.Visible = False


            'enable the right menuItems
            For Each miItem In ContextMenuStrip1.Items
                ' CInt(miItem.Tag) throws for an item whose Tag cannot convert to a number. That
                ' ends the whole method through the catch block, before any panel is set.
                If Not CInt(miItem.Tag) = enCompanyDepartmentFunctionID Then
                    miItem.Visible = False
                Else
                    ' When pick lists are not required, the pick-list-only entries are hidden and
                    ' the combined undo entry is renamed, so the menu offers allocation undo
                    ' alone. Text is compared after Trim and without case.
                    If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Warehouse_DespatchPending And Not mbPickListRequire Then

                        stext = miItem.Text.Trim
                        If stext = "Undo pick list" OrElse stext = "Reprint pick list" Then
                            miItem.Visible = False
                        ElseIf stext = "Undo allocate/pick list" Then
                            miItem.Text = "Undo allocate"
                            miItem.Visible = True
                        Else
                            miItem.Visible = True
                        End If
                    ElseIf ((CInt(miItem.Tag) = 32) AndAlso (enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_CreditControlPending) AndAlso (miItem.Name.Trim = "tsmiSale_UnDoAllocateCCP" Or miItem.Name.Trim = "tsmiSale_StockAllocateCCP")) And Not mbAllocateStock Then
                        miItem.Visible = False
                    Else
                        miItem.Visible = True
                    End If
                End If
            Next

            'enable the right pandles
            For Each pnlPanel In FlowLayoutPanel1.Controls
                ' Runs before the Select Case below, so panels that the Select Case shows stay
                ' visible even if their Tag names another state.
                If CInt(pnlPanel.Tag) = enCompanyDepartmentFunctionID Then
                    pnlPanel.Visible = True
                Else
                    pnlPanel.Visible = False
                End If
            Next


            ' This mirrors the menu change above for the panel buttons, so the buttons and context
            ' menu offer the same actions when pick lists are not required.
            If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Warehouse_DespatchPending And Not mbPickListRequire Then
                Me.btnWarehouse_DespatchPending_ReprintPickLists.Visible = False
                Me.btnWarehouse_DespatchPending_UndoPickLists.Visible = False
                Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Text = "Undo allocate"
                Me.btnWarehouse_DespatchPending_UndoAllocatePickLists.Visible = True

                ' The hidden buttons keep their Left values, so the remaining buttons are slid
                ' into their slots to close the gaps.
                btnWarehouse_DespatchPending_UndoAllocatePickLists.Left = Me.btnWarehouse_DespatchPending_ReprintPickLists.Left
                btnWarehouse_DespatchPending_Despatch.Left = btnWarehouse_DespatchPending_UndoPickLists.Left
            End If

            'enable the right button(s)
            Select Case enCompanyDepartmentFunctionID
                ' All these sale, warehouse and connection states share the sale order panel, and
                ' btnSaleOrder.Tag records which one is active. Despatch and pick list states also
                ' bring the panel to the front so it is not covered.
                Case CompanyDepartmentFunction.Sale_AuthorizationPending, CompanyDepartmentFunction.Sale_ReturnAuthorizationPending, CompanyDepartmentFunction.Sale_NotAuthorizedSaleReturns, CompanyDepartmentFunction.Sale_NotAuthorizedSaleOrders, CompanyDepartmentFunction.Warehouse_DespatchPickListPending, CompanyDepartmentFunction.Warehouse_DespatchPending, CompanyDepartmentFunction.Warehouse_PickListPending, CompanyDepartmentFunction.Sale_ApprovedSaleReturns, CompanyDepartmentFunction.Sale_NotApprovedOrders, CompanyDepartmentFunction.Sale_ApprovedSaleOrders, CompanyDepartmentFunction.Sale_CreditControlPending, CompanyDepartmentFunction.Accounts_PayableSupplierInvoice, CompanyDepartmentFunction.Sale_RejectedSaleReturns, CompanyDepartmentFunction.Sale_RejectedSaleOrders, CompanyDepartmentFunction.Pending_NewConnection


                    pnlSaleOrder.Visible = True
                    If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Warehouse_DespatchPending Then
                        pnlSaleOrder.BringToFront()
                    End If
                    If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Warehouse_PickListPending Or _
                        enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Warehouse_DespatchPickListPending Then
                        pnlSaleOrder.BringToFront()
                    End If

                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID

                    ' The nested Select Case statements add the authorisation or rejected panels
                    ' only for their own states, on top of the shared sale order panel.
                    Select Case enCompanyDepartmentFunctionID

                        Case CompanyDepartmentFunction.Sale_AuthorizationPending, CompanyDepartmentFunction.Sale_ReturnAuthorizationPending
                            pnlSale_AuthorisationPending.Visible = True
                            pnlSale_AuthorisationPending.BringToFront()

                    End Select

                    Select Case enCompanyDepartmentFunctionID

                        Case CompanyDepartmentFunction.Sale_RejectedSaleReturns, CompanyDepartmentFunction.Sale_RejectedSaleOrders
                            pnlSale_RejectedOrders.Visible = True

                    End Select

                ' Connection states show the sale order and connection wizard panels, and both
                ' buttons carry the state in their Tag.
                Case CompanyDepartmentFunction.Pending_ESNTransferList, CompanyDepartmentFunction.New_ConnectionByService, CompanyDepartmentFunction.New_ConnectionByReport
                    pnlSaleOrder.Visible = True
                    pnlConnectionWizard.Visible = True


                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID
                    btnConnectionWizard.Tag = enCompanyDepartmentFunctionID

                ' Both suspended states get the connect panel and the activation date, which
                ' starts at the current time. Only Suspended_Connections also shows the export
                ' panel.
                Case CompanyDepartmentFunction.Suspended_NotExportedSuspendedConnections, CompanyDepartmentFunction.Suspended_Connections
                    pnlSaleOrder.Visible = True
                    pnlConnectionWizard.Visible = True
                    pnlConnect.Visible = True
                    If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Suspended_Connections Then
                        pnlExport.Visible = True
                    End If

                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID
                    btnConnectionWizard.Tag = enCompanyDepartmentFunctionID
                    btnConnect.Tag = enCompanyDepartmentFunctionID

                    lblActivationDate.Visible = True
                    dtpActivationDate.Visible = True
                    dtpActivationDate.Value = Date.Now

                Case CompanyDepartmentFunction.Warehouse_POSupplierDeliveryPending, CompanyDepartmentFunction.Warehouse_POSupplierConfirmationPending
                    ' The button choice here reads the mCompanyDepFunctionID field rather than the
                    ' argument, so that field must already hold the state being shown.
                    If mCompanyDepFunctionID = CompanyDepartmentFunction.Warehouse_POSupplierDeliveryPending Then
                        Me.btnWarehouse_Authorized.Visible = False
                        Me.btnWarehouse_Rejected.Visible = False
                        Me.btnWarehouse_GRN.Visible = True

                        btnWarehouse_GRN.Left = 99
                        btnWarehouse_GRN.Top = 5
                    Else
                        Me.btnWarehouse_Authorized.Visible = True
                        Me.btnWarehouse_Rejected.Visible = True
                        Me.btnWarehouse_GRN.Visible = False

                    End If

                    Me.pnlWarehousePOPending.Visible = True

                Case CompanyDepartmentFunction.Fullfilment_Despatch_Pending
                    ' Its Sale order fulfilment button opens the ticked order through btnSaleOrder's
                    ' handler, which reads the state from btnSaleOrder.Tag.
                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID
                Case CompanyDepartmentFunction.Warehouse_ReturnRejectConformation
                    Me.pnlReturnRejectConform.Visible = True

                Case CompanyDepartmentFunction.Warehouse_RejectedPO
                    Me.pnlWarehouse_RejectedPO.Visible = True


                Case CompanyDepartmentFunction.Warehouse_DistributionInvoicePending
                    pnlDistributionInvoicePending.Visible = True
                    pnlDistributionInvoicePendingBottom.Visible = True
                    chkByDispatchDate.Visible = True
                    chkByDispatchDate.Checked = True
                    pnlSaleOrder.Visible = True
                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID

                Case CompanyDepartmentFunction.Warehouse_FulfilmentInvoicePending

                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID

                Case CompanyDepartmentFunction.Warehouse_InvoiceCreditNotePrintPending

                    pnlInvoiceCreditNotePrintPendingButtons.Visible = True

                Case CompanyDepartmentFunction.Employee_Commisssions

                    btnSaleOrder.Tag = enCompanyDepartmentFunctionID

                Case CompanyDepartmentFunction.Warehouse_DealerRequestRecieved

                    pnlDealerReturnReceiveButton.Visible = True

                Case CompanyDepartmentFunction.Warehouse_IncompleteDealerReturns


                    pnlIncompleteDealerReturn.Visible = True

                    ' The button and the menu item are set from the same permission check, so both
                    ' appear or hide together. The check runs once for each control.
                    btnpnlIncompleteDRComplete.Visible = mCommon.EmployeeAccessPermited(1115, False)
                    tsmi__IncompleteDR_Complete.Visible = mCommon.EmployeeAccessPermited(1115, False)

                Case CompanyDepartmentFunction.Warehouse_DealerReturnAuthorizePending
                    pnlDealerReturnAuthorisePending.Visible = True

                    ' Authorise and reject share permission 1114, so a user who may do one sees
                    ' both, on the buttons and the menu alike.
                    btnDRAuthorisePendingAuthorise.Visible = mCommon.EmployeeAccessPermited(1114, False)
                    tsmi__AuthorisingPendingDR_Authorise.Visible = mCommon.EmployeeAccessPermited(1114, False)

                    btnDRAuthorisePendingReject.Visible = mCommon.EmployeeAccessPermited(1114, False)
                    tsmi__AuthorisingPendingDR_Reject.Visible = mCommon.EmployeeAccessPermited(1114, False)

                Case CompanyDepartmentFunction.Warehouse_RejectedDealerReturns
                    pnlDealerReturnsRejected.Visible = True

                Case CompanyDepartmentFunction.Pending_SetEquipment
                    pnlSaleOrder.Visible = True
                    pnlSetEquipment.Visible = True
                    pnlSetEquipment.Tag = enCompanyDepartmentFunctionID

                Case CompanyDepartmentFunction.repair_Defectitemrecievepending
                    Me.pnlDefectItemReceivePendingButtons.Visible = True
                    ' The mark-as-not-received button appears only when
                    ' frmUserRightsValidate.VerifyUserRight allows right 325 at level 2 for the
                    ' logged-in employee. The other buttons on the panel need no check.
                    btnDefeitemReceiPendiMarkasNotReceived.Visible = frmUserRightsValidate.VerifyUserRight(325, 2, cSession.LogedInEmployeeID, True)

                Case CompanyDepartmentFunction.repair_Repairiteminspectionpending
                    Me.plnRepairItemInspectionPendingButton.Visible = True

                Case CompanyDepartmentFunction.repair_repairinprogres
                    Me.pnlRepairInprogresButton.Visible = True

                Case CompanyDepartmentFunction.repair_Loanphonereturnpending
                    Me.pnlLoanPhonereturnpendingButton.Visible = True
                    btnLoanphonereturnpendingNotexpected.Visible = frmUserRightsValidate.VerifyUserRight(332, 2, cSession.LogedInEmployeeID, True)

                Case CompanyDepartmentFunction.repair_Defectitemcheckout
                    Me.pnlDefectItemcheckoutButton.Visible = True

                ' The agent approval and layaway states hide the tsSales strip and show their own
                ' button panel instead.
                Case CompanyDepartmentFunction.Sales_AgentApprovalRoute
                    Me.pnlDealerApprovalButton.Visible = True
                    Me.tsSales.Visible = False
                Case CompanyDepartmentFunction.Sales_LayawayHold
                    Me.pnlLayawaySaleButton.Visible = True
                    Me.tsSales.Visible = False

            End Select

            ' Set last, after every branch, so the grid carries the state even for states with no
            ' case above. This line is skipped only if something earlier threw.
            dgvDetails.Tag = enCompanyDepartmentFunctionID

        Catch Ex
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Prints pick lists from either the menu item or the button. System setting 34 chooses between
    ''' the batch and the single print action, and the view is refreshed only when that action
    ''' returns True.
    ''' </summary>
    Private Sub tsmiWarehouse_PickListPending_PrintPickLists_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_PickListPending_PrintPickLists.Click, btnWarehouse_PickListPending_PrintPickLists.Click
        Dim bBatchUpdate As Boolean
        Dim Ex As Exception

        ' Any exception here ends the action and is shown in a message box.
        Try

            Cursor = Cursors.WaitCursor


            ''Check whether the BATCH PICK state is enabled on system settings
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=34").Length > 0 Then
                ' IIf evaluates both branches, so the Select runs again even when the value is
                ' DBNull. A DBNull value gives False, and any other value is converted to Boolean
                ' on assignment, so text that is not Boolean throws.
                bBatchUpdate = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=34")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=34")(0).Item("Value"))
            Else
                bBatchUpdate = False
            End If

            ' Both branches refresh the same way. DisplayOnlyEffectedState for
            ' Warehouse_PickListPending and then SelectCurrentStatus run only when the chosen
            ' print action returns True, and are skipped otherwise.
            If bBatchUpdate Then
                If ActionPrintPickListsBatchUpdate() Then
                    DisplayOnlyEffectedState(CompanyDepartmentFunction.Warehouse_PickListPending, True)
                    SelectCurrentStatus()
                End If
            Else
                If ActionPrintPickLists() Then
                    DisplayOnlyEffectedState(CompanyDepartmentFunction.Warehouse_PickListPending, True)
                    SelectCurrentStatus()
                End If
            End If

        Catch Ex
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
