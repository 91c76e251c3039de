' Receives a dealer return: it validates the received lines, saves them with the related sale
' order, inventory and invoice changes, and rebinds the form from what the server sends back.
' SaveComplete checks the grid rows with ValidateData and builds sale order and invoice data. It
' then merges the pending changes of the return, sale order, inventory, optional bin container and
' invoice datasets into one DataSet and sends it compressed in a single service call. The
' decompressed reply replaces the shared dsDealerReturnReceive, dsSaleOrder and, when an invoice
' is completed, dsInvoice datasets, and OpenReceive then refreshes labels, combos and the grid
' from those fields. OpenReceive can also fetch a return on its own, either with dealer and
' currency details or by DealerReturnID. Option Compare Text makes string comparisons such as
' tableName = "tblDealerReturnDetail" ignore case.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Calritro.View.Common.cEnumerators
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

    ''' <summary>
    ''' IscompleteInvoice flows both into SetInvoiceData and into the service call, and it decides
    ''' whether dsInvoice is replaced afterwards. Any exception shows the error and a failure
    ''' message, and skips the refresh steps after the call.
    ''' </summary>
    Private Sub SaveComplete(Optional ByVal IscompleteInvoice As Boolean = False)
        Try
            Dim iResult As Integer
            Dim dsChanges As New DataSet
            ' An empty grid is rejected before validation, so ValidateData and the data builders
            ' only run when there are rows to save.
            If dgvDealerReturnReceive.Rows.Count <= 0 Then
                MsgBox("Data not found.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' ValidateData shows its own message before returning False, so this method only has
            ' to exit.
            Dim bSuccess As Boolean = ValidateData(True)
            If Not bSuccess Then
                Exit Sub
            End If

            ' Sale order data is built from the return first, and the invoice data is then built
            ' from that sale order, so these two calls must stay in this order.
            SetSaleData(dsDealerReturnReceive, dsSaleOrder, True)
            SetInvoiceData(dsSaleOrder, IscompleteInvoice)
            dsChanges.Merge(dsSaleOrder.GetChanges())
            dsChanges.Merge(dsDealerReturnReceive.GetChanges())

            If dsDealerReturnReceive.Tables("tblDealerReturnDetail") IsNot Nothing Then
                ' Lines with DealerReturnDetailStatusID 3 are left out here, the same rows that
                ' ValidateData skips.
                Dim dr() As DataRow = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                For i As Integer = 0 To dr.Length - 1
                    Dim drdc As DataRow = dr(i)
                    ' For each remaining line, the current ReceivedQty and
                    ' CurrentSaleOrderDetailID are copied onto the matching change row, found by a
                    ' filter such as "DealerReturnDetailID=42". This keeps the values sent equal
                    ' to the live rows after the sale data was built.
                    If dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID")).Length > 0 Then
                        If dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID"))(0)("ReceivedQty") <> drdc("ReceivedQty") Then
                            dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID"))(0)("ReceivedQty") = drdc("ReceivedQty")
                        End If
                    End If

                    If dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID")).Length > 0 Then
                        If dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID"))(0)("CurrentSaleOrderDetailID") <> drdc("CurrentSaleOrderDetailID") Then
                            dsChanges.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & drdc("DealerReturnDetailID"))(0)("CurrentSaleOrderDetailID") = drdc("CurrentSaleOrderDetailID")
                        End If
                    End If
                Next
            End If
            ' Inventory changes are always included, while container changes are added only when
            ' bin or bulk locations are shown.
            dsChanges.Merge(dsInventory.GetChanges())
            If bShowBinBulk = True Then
                dsChanges.Merge(dtInventoryContainer.GetChanges())
            End If
            dsChanges.Merge(dsInvoice.GetChanges())
            ' All collected changes go to the server in one compressed call, together with site,
            ' employee, workstation and dealer code from the session and the complete-invoice
            ' flag.
            Dim bytDSReturnForms() As Byte = oWS.DealerReturnSaleOrderSaveWithTransactionByte(CompressDataset(dsChanges), cSession.LogedInSiteID, cSession.LogedInEmployeeID, True, IscompleteInvoice, cSession.LogedInWorkstationID, cSession.DealerCode)
            Dim dsRefreshDealerDelivery As DataSet = DecompressDataSet(bytDSReturnForms, iResult)
            MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")

            ' New datasets are built from the reply instead of merging into the old ones, so the
            ' form's rows start with no pending changes. The sale order tables go into both
            ' datasets because OpenReceive and the sale-data code read them from either one.
            dsDealerReturnReceive = New DataSet
            dsDealerReturnReceive.Merge(dsRefreshDealerDelivery.Tables("tblDealerReturn"))
            dsDealerReturnReceive.Merge(dsRefreshDealerDelivery.Tables("tblDealerReturnDetail"))

            dsSaleOrder = New DataSet
            dsSaleOrder.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrder"))
            dsSaleOrder.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrderDetail"))
            dsSaleOrder.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrderItem"))

            dsDealerReturnReceive.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrder"))
            dsDealerReturnReceive.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrderDetail"))
            dsDealerReturnReceive.Merge(dsRefreshDealerDelivery.Tables("tblSaleOrderItem"))

            ' The invoice dataset is refreshed only when the invoice was completed, and it is
            ' otherwise left as it was.
            If IscompleteInvoice Then
                dsInvoice = New DataSet
                dsInvoice.Merge(dsRefreshDealerDelivery.Tables("tblInvoice"))
            End If

            ' Passing the refreshed dataset with bAfterUpdated True makes OpenReceive skip both
            ' server fetches and only rebind the form.
            OpenReceive(dsDealerReturnReceive, True)
            SetDealerTaxCurrencyDetail(dsCustomerInfo.Tables("tblCustomer"), 0D, #1/1/1800#)

            ' This runs after OpenReceive, so it overrides whatever status OpenReceive derived
            ' from DealerReturnReceiveStatusID.
            SetControlStatus(FormStatus.CompletedReturn)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            MsgBox("Save unsuccessful.", MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Loads a return into the shared datasets when needed, then binds the header fields and the
    ''' detail grid from dsDealerReturnReceive. It sets the form status from the return's receive
    ''' status, and any error is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub OpenReceive(Optional ByVal DealerReturnReceive As DataSet = Nothing, Optional ByVal bAfterUpdated As Boolean = False, Optional ByVal bOpenForReceive As Boolean = False)
        Try
            Dim iResult As Integer
            ' With no positive DealerReturnID and no dataset passed in, there is nothing to load
            ' or bind.
            If DealerReturnID < 1 And DealerReturnReceive Is Nothing Then Exit Sub
            ' Opened from the manager or for receiving, and not after a save, the return is
            ' fetched with dealer info by iDealerReturnID. The reply is then split into currency,
            ' return, sale order and customer datasets.
            If (bFromManager Or bOpenForReceive) AndAlso iDealerReturnID > 0 And bAfterUpdated = False Then
                Dim arrDSReturnForms() As Byte = oWS.DealerReturnDeatailSelectWithDealerInfo(iDealerReturnID, 0, True, iDealerID, cSession.DealerCode)
                Dim dsDealerDeliverAdditionalInfo As DataSet = DecompressDataSet(arrDSReturnForms, iResult)
                dsCurrencyInfo = New DataSet
                dsCurrencyInfo.Merge(dsDealerDeliverAdditionalInfo.Tables("tblCurrencyExchangeRates"))
                dsCurrencyInfo.Merge(dsDealerDeliverAdditionalInfo.Tables("tblCurrency"))
                dsCurrencyInfo.Merge(dsDealerDeliverAdditionalInfo.Tables("tblCurrencyExchangeRatesToDispalyInGrid"))
                dsCurrencyInfo.Merge(dsDealerDeliverAdditionalInfo.Tables("tblCurrencyExchangeRatesHistory"))
                dsDealerReturnReceive = New DataSet
                dsDealerReturnReceive.Merge(dsDealerDeliverAdditionalInfo.Tables("tblDealerReturn"))
                dsDealerReturnReceive.Merge(dsDealerDeliverAdditionalInfo.Tables("tblDealerReturnDetail"))

                dsSaleOrder = New DataSet
                dsSaleOrder.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrder"))
                dsSaleOrder.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrderDetail"))
                dsSaleOrder.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrderItem"))

                dsDealerReturnReceive.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrder"))
                dsDealerReturnReceive.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrderDetail"))
                dsDealerReturnReceive.Merge(dsDealerDeliverAdditionalInfo.Tables("tblSaleOrderItem"))

                dsCustomerInfo = New DataSet
                dsCustomerInfo.Merge(dsDealerDeliverAdditionalInfo.Tables("tblCustomer"))

                ' The NewReturn status set here can be replaced below, where the status is set
                ' again from DealerReturnReceiveStatusID.
                AssignDealerReturnData(dsDealerReturnReceive, FormStatus.NewReturn)
                SetControlStatus(FormStatus.NewReturn)
                SetDealerTaxCurrencyDetail(dsCustomerInfo.Tables("tblCustomer"), 0D, #1/1/1800#)
            Else
                ' In the other case, a fetch by DealerReturnID happens only when no dataset was
                ' passed outside the manager, or when the passed dataset has no tables. Otherwise
                ' the current dsDealerReturnReceive field is used as it is, which is the same
                ' object SaveComplete passes in.
                If (bFromManager = False AndAlso DealerReturnReceive Is Nothing) OrElse DealerReturnReceive.Tables.Count <= 0 Then
                    dsDealerReturnReceive = oWS.DealerReturnReceiveOpenSelected(DealerReturnID, True, True, cSession.DealerCode)
                    dsSaleOrder = New DataSet
                    dsSaleOrder.Merge(dsDealerReturnReceive.Tables("tblSaleOrder"))
                    dsSaleOrder.Merge(dsDealerReturnReceive.Tables("tblSaleOrderDetail"))
                    dsSaleOrder.Merge(dsDealerReturnReceive.Tables("tblSaleOrderItem"))

                    dsCurrencyInfo = New DataSet
                    dsCurrencyInfo.Merge(dsDealerReturnReceive.Tables("tblCurrencyExchangeRates"))
                    dsCurrencyInfo.Merge(dsDealerReturnReceive.Tables("tblCurrency"))
                    dsCurrencyInfo.Merge(dsDealerReturnReceive.Tables("tblCurrencyExchangeRatesToDispalyInGrid"))
                    dsCurrencyInfo.Merge(dsDealerReturnReceive.Tables("tblCurrencyExchangeRatesHistory"))
                    dsCustomerInfo = New DataSet
                    dsCustomerInfo.Merge(dsDealerReturnReceive.Tables("tblCustomer"))

                    SetDealerTaxCurrencyDetail(dsCustomerInfo.Tables("tblCustomer"), 0D, #1/1/1800#)
                End If
            End If
            Dim sTableName As String = "tblDealerReturn"
            Dim sTableDetailName As String = "tblDealerReturnDetail"

            ' An empty first table means no return header, so binding stops before any row is
            ' read.
            If Not dsDealerReturnReceive Is Nothing Then
                If dsDealerReturnReceive.Tables(0).Rows.Count < 1 Then
                    Exit Sub
                End If
            End If
            lblGRAnumber.Text = dsDealerReturnReceive.Tables(sTableName).Rows(0)("Granumber").ToString()
            lblRONumber.Text = dsDealerReturnReceive.Tables(sTableName).Rows(0)("SaleOrderRef").ToString()
            lblDealer.Text = dsCustomerInfo.Tables("tblCustomer").Rows(0)("OrganisationName").ToString()
            If bFromManager = False Then
                ' The received date is taken from SaleDate only outside the manager, and it
                ' otherwise keeps its current value.
                dtpReceivedDate.Value = dsDealerReturnReceive.Tables(sTableName).Rows(0)("SaleDate").ToString()
            End If
            txtNote.Text = dsDealerReturnReceive.Tables(sTableName).Rows(0)("Note").ToString()
            ' DealerReturnID is refreshed from the loaded header, so later calls that rely on it
            ' use the return now shown.
            DealerReturnID = dsDealerReturnReceive.Tables(sTableName).Rows(0)("DealerReturnID")
            ' Receive status 3 gives SavedReturn and 7 gives CompletedReturn, and any other value
            ' gives NewReturn. Only status 7 passes True as the second grid-style argument, so a
            ' status of "5", for example, styles the grid like a new return.
            If dsDealerReturnReceive.Tables(sTableName).Rows(0)("DealerReturnReceiveStatusID").ToString() = "3" Then
                SetControlStatus(FormStatus.SavedReturn)
                CreateGridColumnStyle(True, False)
            ElseIf dsDealerReturnReceive.Tables(sTableName).Rows(0)("DealerReturnReceiveStatusID").ToString() = "7" Then
                SetControlStatus(FormStatus.CompletedReturn)
                CreateGridColumnStyle(True, True)
            Else
                SetControlStatus(FormStatus.NewReturn)
                CreateGridColumnStyle(True, False)
            End If
            ' A stored courier name is shown as free text in place of the combo. Otherwise the
            ' combo selects CourierID, using 0 when it is null.
            If dsDealerReturnReceive.Tables(sTableName).Rows(0)("CourierName").ToString().Trim() <> "" Then
                txtCourier.Text = dsDealerReturnReceive.Tables(sTableName).Rows(0)("CourierName").ToString()
                txtCourier.Visible = True
                cmbCourier.Visible = False
            Else
                txtCourier.Visible = False
                cmbCourier.Visible = True
                cmbCourier.SelectedValue = IIf(IsDBNull(dsDealerReturnReceive.Tables(sTableName).Rows(0)("CourierID")), 0, dsDealerReturnReceive.Tables(sTableName).Rows(0)("CourierID"))
            End If
            cmbDespatchMethod.SelectedValue = dsDealerReturnReceive.Tables(sTableName).Rows(0)("DispatchMethodID").ToString()
            dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView

            ' Each non-delivery-cost row gets its own container list, loaded for that row's
            ' LocationID. Clearing the DataSource first and reassigning the cell's value
            ' afterwards makes the cell match its current ContainerID against the new list.
            For Each dgvr As DataGridViewRow In dgvDealerReturnReceive.Rows
                If CBool(dgvr.Cells("isDeliveryCost").Value) = False Then
                    If bShowBinBulk = True Then
                        Dim intLocName As Integer = dgvr.Cells("LocationID").Value
                        Dim dgvccCode As DataGridViewComboBoxCell = dgvr.Cells("ContainerID")
                        dgvccCode.DataSource = Nothing
                        dgvccCode.DataSource = LoadBinBulkLocations(intLocName)
                        dgvccCode.ValueMember = "ContainerID"
                        dgvccCode.DisplayMember = "Name"
                        dgvr.Cells("ContainerID").Value = dgvr.Cells("ContainerID").Value
                    End If
                End If
            Next


            ' The grid is made editable and styled before the received product quantities are set,
            ' and amounts are converted to the foreign currency only when the currency group is
            ' visible.
            dgvDealerReturnReceive.ReadOnly = False
            GridStylingSetEditableColorDealerReturn(dgvDealerReturnReceive)
            SetReceivedProductQty()
            If grCurrency.Visible = True Then
                ConvertToForienCurrency()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError stops the DataGridView from showing its default error dialog. The
    ''' exception text is read into a local and then dropped, so bad cell values fail silently.
    ''' </summary>
    Private Sub dgvDealerReturnReceive_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDealerReturnReceive.DataError
        Dim exErrorMessage As String = e.Exception.ToString()
    End Sub

    ''' <summary>
    ''' Checks each detail line that is neither deleted nor in status 3, and stops at the first
    ''' failing line after showing a message. It returns True only when every checked line passes.
    ''' </summary>
    Private Function ValidateData(ByVal Complete As Boolean) As Boolean
        Dim bcheckSelectedLocaltaion As Boolean = False
        Dim bDeliveryCost As Boolean
        Dim dtProducts As DataTable = cSession.dsCache.Tables("tblProduct")
        Dim tableName As String = "tblDealerReturnDetail"
        For Each dr As DataRow In dsDealerReturnReceive.Tables(tableName).Rows
            ' The empty Then branch is how lines with status 3 are skipped.
            If tableName = "tblDealerReturnDetail" AndAlso dr.RowState <> DataRowState.Deleted AndAlso dr("DealerReturnDetailStatusID") = 3 Then
            Else
                If dr.RowState <> DataRowState.Deleted Then
                    ' A null isDeliveryCost counts as 0, so such lines are validated. Lines
                    ' flagged as delivery cost skip every check.
                    If IIf(IsDBNull(dr("isDeliveryCost")), 0, dr("isDeliveryCost")) = 0 Then
                        ' The product's type comes from the cached product table, and type 15
                        ' exempts the line from the location and quantity-present checks.
                        bDeliveryCost = IIf(dtProducts.Select("ProductID=" & dr("ProductID"))(0)("ProductTypeID") = 15, True, False)
                        If Not bDeliveryCost Then
                            If dr("LocationID") = 0 Then
                                MsgBox("Please specify a receiving location to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Return bcheckSelectedLocaltaion
                            End If
                        End If

                        ' A null ReceivedQty passes this check, but it counts as 0 below and then
                        ' fails there unless the product is type 15.
                        If Not IsDBNull(dr("ReceivedQty")) Then
                            If Not IsNumeric(dr("ReceivedQty")) Then
                                MsgBox("Please input a numeric value in quantity receive.", MsgBoxStyle.Information, "calritro connect")
                                Return bcheckSelectedLocaltaion
                            End If
                        End If

                        If Not bDeliveryCost Then
                            ' Math.Abs lets negative quantities through, so -2 passes while 0
                            ' fails. CInt rounds first, so 0.4 becomes 0 and is rejected.
                            If Math.Abs(CInt(IIf(IsDBNull(dr("ReceivedQty")), 0, dr("ReceivedQty")))) <= 0 Then
                                MsgBox("Specify a received quantity, to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Return bcheckSelectedLocaltaion
                            End If
                        End If
                    End If
                End If
            End If
        Next
        Return True
    End Function
End Class
