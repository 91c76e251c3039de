' Private helpers of the stock transfer form: they load a transfer from the web service into a
' dataset and refresh it, fetch the lookup lists, switch controls and status buttons on or off,
' and lay out the detail and history grids. MergeLookUpData fills StatusTypeList and sets
' SendingCountryID and OrderStatusTypeID. EnableStatusTypeButtons then looks status names up in
' that list, so the list must be filled first. The helpers share form state: dsMain, bSendingSite,
' CanClose and the grids. Option Compare Text makes the string matches in this file
' case-insensitive, including the Select Case tests on control names.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common

Partial Public Class frmStockTransfer
    Inherits frmBase

#Region " Private Methods "

    ''' <summary>
    ''' Chooses the Finalise, Cancel and Close buttons from a numeric status code. Using the codes
    ''' that MergeLookUpData registers, any code from Created (1) to Modified (5) counts as still
    ''' editable, including 2 to 4, which have no names. Finalised (6), Finalised &amp; Complete (7)
    ''' and Partially Despatched (10) allow only Close, and only when CanClose is true. Every other
    ''' code disables all three buttons. For example, 8 (Partially Received) and 13 (Cancelled) both
    ''' do.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal STStatusType As Integer)

        If STStatusType >= StatusTypeList("Created") AndAlso STStatusType <= StatusTypeList("Modified") Then
            btnOrderFinalised.Enabled = True
            btnOrderCancelled.Enabled = True
            btnOrderClosed.Enabled = False
            ' On the sending site, an editable order can still lose Cancel: this happens when the
            ' loaded transfer row shows that the supplier has confirmed and allocated the stock.
            If bSendingSite AndAlso dsMain.Tables("StockTransfer").Rows.Count > 0 Then
                If Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0).Item("SupplierRespondStatusID")) Then
                    ' The IsDBNull check above keeps DBNull out. Val of the value with an empty
                    ' string appended turns the stored value into a number before it is compared
                    ' with the enum.
                    Dim SupplierRespondStatusID As SupplierRespondStatus = CInt(Val(dsMain.Tables("StockTransfer").Rows(0).Item("SupplierRespondStatusID") & ""))
                    If SupplierRespondStatusID = SupplierRespondStatus.ConfirmedAndAllocated Then
                        btnOrderCancelled.Enabled = False
                    End If
                End If
            End If

        ElseIf STStatusType = StatusTypeList("Finalised") OrElse _
            STStatusType = StatusTypeList("Finalised & Complete") OrElse _
            STStatusType = StatusTypeList("Partially Despatched") Then
            btnOrderFinalised.Enabled = False
            btnOrderCancelled.Enabled = False
            btnOrderClosed.Enabled = CanClose
        Else
            btnOrderFinalised.Enabled = False
            btnOrderCancelled.Enabled = False
            btnOrderClosed.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Walks the control tree under OwnerCTRL and recurses into panels and group boxes. Only
    ''' txtNote is switched, through ReadOnly. cmbSendingSite and cmbCurrency keep their current
    ''' state, and only btnSave among the buttons is touched. pnlStatusType is skipped entirely, so
    ''' the status buttons stay under EnableStatusTypeButtons' control. Control types not tested
    ''' here are ignored.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)

        For Each CTRL As Control In OwnerCTRL.Controls
            If TypeOf CTRL Is TextBox Then
                Select Case CType(CTRL, TextBox).Name
                    Case "txtNote"
                        CType(CTRL, TextBox).ReadOnly = Not bValue
                    Case Else
                End Select
            ElseIf TypeOf CTRL Is ComboBox Then
                Select Case CType(CTRL, ComboBox).Name
                    Case "cmbSendingSite", "cmbCurrency"
                    Case Else
                        CType(CTRL, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf CTRL Is DateTimePicker Then
                CType(CTRL, DateTimePicker).Enabled = bValue
            ElseIf TypeOf CTRL Is Button Then
                Select Case CType(CTRL, Button).Name
                    Case "btnSave"
                        CType(CTRL, Button).Enabled = bValue
                    Case Else
                End Select
            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is GroupBox Then
                Select Case CTRL.Name
                    Case "pnlStatusType"
                    Case Else
                        EnableControls(CTRL, bValue)
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Applies the same edit state to the master panel and the footer panel, leaving every other
    ''' part of the form unchanged.
    ''' </summary>
    Private Sub EnableEditControls(ByVal bValue As Boolean)
        EnableControls(pnlMasterMain, bValue)
        EnableControls(pnlFooter, bValue)
    End Sub

    'Description:	Retrieves all required data for the Stock Transfer
    Private Function LoadData(ByVal StockTransferID As Integer) As DataSet

        ' Moves ProductID to the first column and makes it the detail table's primary key. Later
        ' merges then match detail rows by product, and lookups by key work. If two detail rows
        ' share a ProductID, setting Unique throws. The catch shows the message and the function
        ' returns Nothing, so callers must allow for a Nothing result.
        Try
            Dim dsResult As DataSet = Common.oWS.StockTransferSelect(StockTransferID, cSession.DealerCode)
            Dim dcStockTransferDetailPan(0) As DataColumn
            dcStockTransferDetailPan(0) = dsResult.Tables("StockTransferDetail").Columns("ProductID")
            dcStockTransferDetailPan(0).SetOrdinal(0)
            ' Add primary key to DataTable.
            dcStockTransferDetailPan(0).Unique = True
            dsResult.Tables("StockTransferDetail").PrimaryKey = dcStockTransferDetailPan
            LoadData = dsResult
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    'Description:	Merge data between two datasets in order to ensure the stock transfer screen
    '               is most up to date.
    Private Sub MergeData(ByRef dsComposite As DataSet, ByVal dsReload As DataSet)
        ' The three transfer tables are emptied first, so rows that no longer come back from the
        ' server do not survive the merge. The False argument lets reloaded values replace local
        ' ones. MissingSchemaAction.Ignore drops tables and columns that dsComposite does not
        ' already have.
        Try
            dsComposite.Tables("tblEventAudit").Clear()
            dsComposite.Tables("StockTransferDetail").Clear()
            dsComposite.Tables("StockTransfer").Clear()
            dsComposite.Merge(dsReload, False, MissingSchemaAction.Ignore)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the employee list merge succeeds and no later step fails. Status
    ''' names are re-registered on every call, after a Clear, so repeated calls do not hit duplicate
    ''' keys.
    ''' </summary>
    Private Function MergeLookUpData(ByRef ds As DataSet) As Boolean
        'Used to obtain a list of site ids and details as well as employees and postage types
        'and delivery methods (needed for later merging of asn`s)

        StatusTypeList.Clear()
        StatusTypeList.Add("Unknown", 0)
        StatusTypeList.Add("Created", 1)

        'Do not Add Entered as its not used to transfer between sites just sales orders

        StatusTypeList.Add("Modified", 5)
        StatusTypeList.Add("Finalised", 6)
        StatusTypeList.Add("Finalised & Complete", 7)
        StatusTypeList.Add("Partially Received", 8)
        StatusTypeList.Add("Fully Received", 9)
        StatusTypeList.Add("Partially Despatched", 10)
        StatusTypeList.Add("Fully Despatched", 11)
        StatusTypeList.Add("Closed", 12)
        StatusTypeList.Add("Cancelled", 13)
        StatusTypeList.Add("Error", 14)

        ' With no transfer row, both IDs become -1. These conversions sit outside the Try, so a
        ' failure here, such as a DBNull value, reaches the caller instead of the message box.
        If ds.Tables("StockTransfer").Rows.Count < 1 Then
            SendingCountryID = -1
            OrderStatusTypeID = -1
        Else
            SendingCountryID = CInt(ds.Tables("StockTransfer").Rows(0).Item("CountryID"))
            OrderStatusTypeID = CInt(ds.Tables("StockTransfer").Rows(0).Item("TransferStatusID"))
        End If

        Try
            'Retrieve Employee and SiteList Data
            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))

            'Employee list web method has been separated - was causing an authentication exception
            'when logged in with no employees
            Dim CTAuth As New Calritro.View.Common.ws.cSalestarAuthentication

            ' The credentials from the session are set as the authentication header on the shared
            ' service object before EmployeeList is called. A SOAP failure shows a message only
            ' for the two known texts and returns False, so the remaining lists are not fetched.
            ' Other exceptions are passed to the outer catch.
            Try
                With CTAuth
                    .UserName = cSession.UserName
                    .Password = cSession.Password
                End With

                Common.oWS.cSalestarAuthenticationValue = CTAuth

                ds.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
                ' The result is marked True before the remaining lists are merged. If one of those
                ' fails, the outer catch sets it back to False.
                MergeLookUpData = True
            Catch SoapEx As System.Web.Services.Protocols.SoapException
                If SoapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                MergeLookUpData = False
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try

            ' These lists are merged only after the employee step has succeeded. A failure in any
            ' of them stops the lists that follow it.
            ds.Merge(Common.oWS.CurrencyList(cSession.DealerCode))
            ds.Merge(Common.oWS.StockTransferStatusTypeList(cSession.DealerCode))
            ds.Merge(Common.oWS.ProductCategoryListforTransfer(-1, 0, cSession.DealerCode))
            ds.Merge(Common.oWS.SiteAddressListwithDefualt(0, cSession.DealerCode))

        Catch ex As Exception
            MergeLookUpData = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Builds the detail grid layout first, then the history grid layout.
    ''' </summary>
    Private Sub SetDataGridStyles()
        dgDetailSetStyle()
        dgHistorySetStyle()
    End Sub

    'Description:	Detail At the top of the screen - creates the column layout for displaying the entire grid.
    'ie make All Rows Read only, undeletable etc.
    Protected Sub dgDetailSetStyle()
        Dim oTableStyle As New DataGridTableStyle

        Try


            ' Adding and deleting rows are blocked and columns are not generated automatically, so
            ' the grid shows only the columns defined below.
            dgSTDetail.AllowUserToAddRows = False
            dgSTDetail.AllowUserToDeleteRows = False
            dgSTDetail.AutoGenerateColumns = False
            dgSTDetail.MultiSelect = False
            dgSTDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgSTDetail.AllowUserToResizeColumns = True
            dgSTDetail.RowHeadersWidth = 22
            dgSTDetail.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' This overrides the FullRowSelect set a few lines above, so the grid ends up
            ' selecting single cells.
            dgSTDetail.SelectionMode = DataGridViewSelectionMode.CellSelect

            With dgSTDetail.Columns
                ' The columns are cleared before they are added, so calling this again rebuilds
                ' the layout instead of appending duplicates.
                .Clear()

                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, _
                                DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Description", "Description", 100, _
                                DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' The supplier product code column, and the allocated and back order quantity
                ' columns further down, exist only when the form is in sending site mode.
                If bSendingSite Then
                    .Add(AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                ' The format puts the session's currency symbol before a number with two decimals.
                ' For example, 12.5 is shown as the symbol followed by 12.50.
                .Add(AddDataGridViewColumn("Product Price", "ProductPrice", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Qty Ordered", "QuantityOrdered", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                If bSendingSite Then
                    .Add(AddDataGridViewColumn("Qty Allocated", "FulfillmentSupplierAllocatedQty", 100, _
                                DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                    .Add(AddDataGridViewColumn("Qty Back Order", "FulfillmentSupplierBackOrderQty", 100, _
                                DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                .Add(AddDataGridViewColumn("Qty Despatched", "QTYDespatced", 100, _
                                DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Sending On Order", "SendingSiteQtyOnOrder", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Sending In Transit", "SendingSiteQtyInTransit", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Sending Available", "SendingSiteQtyAvailable", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Receiving On Order", "ReceivingSiteQtyOnOrder", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Receiving In Transit", "ReceivingSiteQtyInTransit", 100, _
                                DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Receiving Available", "ReceivingSiteQtyAvailable", 100, _
                               DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                       DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("ProductID", "ProductID", 75, _
                               DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                       DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

            End With

            mCommon.GridStyling(dgSTDetail)

            ' The price column stays in the layout but is shown only when mCommon.IsCostShow
            ' returns true.
            dgSTDetail.Columns("ProductPrice").Visible = mCommon.IsCostShow()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Uses the older DataGrid table style mechanism: four read-only columns, 150 wide, mapped onto
    ''' the tblEventAudit table. The styles are cleared before the new one is added, so repeated
    ''' calls leave exactly one table style. Errors here are shown as an exclamation, not as a
    ''' critical message.
    ''' </summary>
    Private Sub dgHistorySetStyle()
        Dim oTableStyle As New DataGridTableStyle
        Dim oColStyle1 As DataGridTextBoxColumn
        Dim oColStyle2 As DataGridTextBoxColumn
        Dim oColStyle3 As DataGridTextBoxColumn
        Dim oColStyle4 As DataGridTextBoxColumn

        Try

            mCommon.GridStyling(dgHistory, "History", oTableStyle, "tblEventAudit")

            oColStyle1 = New DataGridTextBoxColumn
            With oColStyle1
                .HeaderText = "Event Date & Time"
                .MappingName = "EventDateTime"
                .Width = 150
                .ReadOnly = True
            End With

            oColStyle2 = New DataGridTextBoxColumn
            With oColStyle2
                .HeaderText = "Achieved Status"
                .MappingName = "OrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            oColStyle3 = New DataGridTextBoxColumn
            With oColStyle3
                .HeaderText = "Previous Status"
                .MappingName = "PreviousOrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            oColStyle4 = New DataGridTextBoxColumn
            With oColStyle4
                .HeaderText = "Employee"
                .MappingName = "EmployeeFullName"
                .Width = 150
                .ReadOnly = True
            End With

            With oTableStyle.GridColumnStyles
                .Clear()
                .AddRange(New DataGridColumnStyle() {oColStyle1, oColStyle2, oColStyle3, oColStyle4})
            End With

            dgHistory.TableStyles.Clear()
            dgHistory.TableStyles.Add(oTableStyle)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try

    End Sub

#End Region

End Class
