' Option Compare Text makes the = and <> string comparisons in this file ignore case. The class
' backs a dialog that sets the options for returning one sold line. The constructor turns a
' numeric option code into an enum value, keeps references to the caller's return-order, lookup,
' invoice and sale-order tables, and reads the line's tax rate. PopulateLookups binds the reason,
' destination and location combos. PopulateOptions then sends item returns and exchanges to
' PopulateItem and every other option to PopulateConnections. PopulateItem sets SelectedValue on
' combos that PopulateLookups binds, so the lookups have to be loaded first for those selections
' to take effect.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

    Private bReturnDesignationChange As Boolean = False

    Friend bFromRetailReturn As Boolean = False

    ''' <summary>
    ''' The constructor replaces this empty table only when a container table is passed in, so code
    ''' that reads it gets zero rows rather than Nothing.
    ''' </summary>
    Dim dtBin As New DataTable
    Dim dtBulk As New DataTable
    Dim dtInventoryContainer As New DataTable
    Dim iSelectedContainerID As Integer = 0
    ''' <summary>
    ''' Set in the constructor from the TaxRate of the matching original sale-order detail row. It
    ''' stays 0 when that table is empty or the lookup does not find exactly one row.
    ''' </summary>
    Private decTaxRate As Decimal = 0

    Public bMultipleReturn As Boolean = False

    Public intReturnDestinationID As Integer = 0
    Public intReturnLocationID As Integer = 0 'multi item return support 31-05-2011
    Public intBinLocationID As Integer = 0
    Public intBulkAreaID As Integer = 0
    Public intReturnReasonID As Integer = 0
    Private _iMultipleReturnItemStatusID As Integer = 0


    ''' <summary>
    ''' PopulateItem always disables the fee box. This handler enables it again only when
    ''' VerifyUserRight grants OverrideRestockingFee at Change level to the logged-in employee.
    ''' </summary>
    Private Sub btnEditRestocking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRestocking.Click
        Try

            If frmUserRightsValidate.VerifyUserRight(Rights.OverrideRestockingFee, AuthLevel.Change, cSession.LogedInEmployeeID, True) Then
                txtRestockingFee.Enabled = True
            End If


        Catch ex As Exception
            ' Any error is shown in a message box and the click does nothing further.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub txtQuantityReturned_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantityReturned.KeyPress
        Try
            ' Setting Handled to True swallows the key, so only digits and Backspace (character
            ' code 8) reach the box. For example, '5' is accepted, while '-', '.' and letters are
            ' rejected.
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The datasets are reference types, so the fields below hold the caller's own objects. Rows
    ''' the form reads or changes through them are the caller's rows.
    ''' </summary>
    Public Sub New(ByVal LineID As Integer, ByVal SaleOrderDetailID As Integer, ByVal TrackableItemID As Integer, ByVal ReturnableQuantity As Integer, ByVal ReturnableQuantityEditable As Boolean, ByRef ReturnOrder As DataSet, ByRef Lookups As DataSet, ByRef OriginalInvoice As DataSet, ByRef OriginalSaleOrder As DataSet, ByRef TrackableItem As DataTable, ByRef Inventory As DataTable, ByVal ReturnOption As Integer, Optional ByRef AlreadyReturned As DataRow = Nothing, Optional ByRef InventoryContainer As DataTable = Nothing, Optional ByVal HideButton As Boolean = False, Optional ByVal ExistingSaleOrderDetailID As Integer = 0)

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Select Case ReturnOption
            ' Codes 1 to 5 map to the five options in order. Any other value, including 0 or a
            ' negative code, falls back to ConnectionDisconnection, the same as code 3.
            Case 1
                meTempReturnOption = enumReturnOption.ItemReturnNew
            Case 2
                meTempReturnOption = enumReturnOption.ItemExchangeNew
            Case 3
                meTempReturnOption = enumReturnOption.ConnectionDisconnection
            Case 4
                meTempReturnOption = enumReturnOption.ItemReturnExisting
            Case 5
                meTempReturnOption = enumReturnOption.ItemExchangeExisting
            Case Else
                meTempReturnOption = enumReturnOption.ConnectionDisconnection
        End Select
        mdsReturnOrder = ReturnOrder
        mdsLookups = Lookups
        mdsOriginalInvoice = OriginalInvoice
        mdsOriginalSaleOrder = OriginalSaleOrder
        iLineID = LineID
        iSaleOrderDetailID = SaleOrderDetailID
        iExistingSaleOrderDetailID = ExistingSaleOrderDetailID
        iTrackableItemID = TrackableItemID
        iReturnableQuantity = ReturnableQuantity
        bReturnableQuantityEditable = ReturnableQuantityEditable
        dtReturnOrder = mdsReturnOrder.Tables("tblSaleOrder")
        dtReturnOrderDetail = mdsReturnOrder.Tables("tblSaleOrderDetail")
        dtReturnOrderItem = mdsReturnOrder.Tables("tblSaleOrderItem")
        dtReturnConnection = mdsReturnOrder.Tables("tblConnection")
        dtReturnConnectionComponent = mdsReturnOrder.Tables("tblConnectionComponent")
        dtOriginalSaleOrder = mdsOriginalSaleOrder.Tables("tblSaleOrder")
        dtOriginalSaleOrderDetail = mdsOriginalSaleOrder.Tables("tblSaleOrderDetail")
        dtOriginalSaleOrderItem = mdsOriginalSaleOrder.Tables("tblSaleOrderItem")
        dtOriginalConnection = mdsOriginalSaleOrder.Tables("tblConnection")
        dtOriginalConnectionComponent = mdsOriginalSaleOrder.Tables("tblConnectionComponent")
        dtOriginalInvoice = mdsOriginalInvoice.Tables("tblInvoiceSearch")
        dtTrackableItem = TrackableItem
        dtInventory = Inventory
        dtInventoryAudit = mdsReturnOrder.Tables("tblInventoryAudit")
        dtInventoryAuditDetail = mdsReturnOrder.Tables("tblInventoryAuditDetail")
        ' Product, price and connection-definition tables come from the session-wide cache rather
        ' than from the datasets passed in for this return.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductPrice = cSession.dsCache.Tables("tblProductPrice")

        If Not InventoryContainer Is Nothing Then
            dtInventoryContainer = InventoryContainer
        End If
        drAlreadyReturned = AlreadyReturned
        ' HideButton is stored inverted: True means the restocking-fee edit button is to be
        ' unavailable.
        If HideButton Then
            bbtnEditRestockingEnable = False
        Else
            bbtnEditRestockingEnable = True

        End If

        ' The lookup prefers ExistingSaleOrderDetailID when it is non-zero. For example, 0 and
        ' SaleOrderDetailID 42 give the filter "SaleOrderDetailID=42".
        If dtOriginalSaleOrderDetail.Rows.Count > 0 Then
            Dim drOriginalSaleOrderDetail() As DataRow
            If iExistingSaleOrderDetailID <> 0 Then
                drOriginalSaleOrderDetail = dtOriginalSaleOrderDetail.Select("SaleOrderDetailID=" & iExistingSaleOrderDetailID)
            Else
                drOriginalSaleOrderDetail = dtOriginalSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID)
            End If
            ' Both zero matches and several matches show this message and leave the constructor
            ' early with decTaxRate still 0. The form object is still created.
            If drOriginalSaleOrderDetail.Length <> 1 Then
                MessageBox.Show("Duplicate SaleOrderDetail ID Found", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' The column value is converted through its string form, so Decimal.Parse applies
                ' the current culture's number format.
                decTaxRate = Decimal.Parse(drOriginalSaleOrderDetail(0)("TaxRate").ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rows and columns are cleared before styling so that GridDraw can add its named columns again
    ''' without clashes. AutoGenerateColumns is off, so the only columns are the ones GridDraw adds.
    ''' Editable grids size their row headers to the displayed headers, while read-only grids get a
    ''' fixed 22-pixel header.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView, ByVal IsEditable As Boolean)
        Try
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            GridStyling(dgv)
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = False
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            If IsEditable Then
                dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            Else
                dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                dgv.RowHeadersWidth = 22
            End If
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            dgv.AutoGenerateColumns = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds four columns whose names are the keys PopulateConnections uses to fill cells. ProductID
    ''' is kept but hidden. Disconnection Code is the only column that passes False as the fifth
    ''' argument of AddDataGridViewColumn.
    ''' </summary>
    Private Sub GridDraw()
        Try

            'Columns Available for Item Return           
            dgvConnections.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvConnections.Columns.Add(AddDataGridViewColumn("Connection Description", "ConnectionDescription", 200, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvConnections.Columns.Add(AddDataGridViewColumn("Disconnection Code", "DisconnectionCode", 150, DataGridViewContentAlignment.TopLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvConnections.Columns.Add(AddDataGridViewColumn("Trackable Details", "TrackableDetails", 400, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvConnections.Columns("ProductID").Visible = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' The DataSource is cleared first because a bound DataGridView does not accept Rows.Clear or a
    ''' RowCount assignment.
    ''' </summary>
    Private Sub PopulateConnections()
        Try

            dgvConnections.DataSource = Nothing
            GridInitialize(dgvConnections, True)
            GridDraw()

            ' Creates exactly one unbound row, which the next two lines fill with fixed text.
            dgvConnections.RowCount = 1



            dgvConnections.Rows(0).Cells("ConnectionDescription").Value = "Value Promise Anytime 100"
            dgvConnections.Rows(0).Cells("TrackableDetails").Value = "IMEI:89760000123, SIM:100072007, UK PHONE NO:77009000123"

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The reason and supplier-reason combos are bound to DataViews over the lookup tables, so the
    ''' selected values are the ID columns.
    ''' </summary>
    Public Sub PopulateLookups()
        Try

            With cmbReturnReason
                .DataSource = New DataView(mdsLookups.Tables("tblReturnReason"))
                .DisplayMember = "ReturnReason"
                .ValueMember = "ReturnReasonID"
            End With

            With cmbSupReturnType
                .DataSource = New DataView(mdsLookups.Tables("tblSupplierReturnReason"))
                .DisplayMember = "Name"
                .ValueMember = "SupplierReturnReasonID"
            End With

            ' Index 0 means the return pool and index 1 means stock. PopulateItem relies on this
            ' order when it maps saved ItemStatusID 6 to index 0 and 1 to index 1.
            With cmbReturnDestination
                .Items.Clear()
                .Items.Add("Move to return pool")
                .Items.Add("Move to stock (select location)")
                .SelectedIndex = 0
            End With

            ' When the cache has no location table, cmbLocation stays unbound and
            ' SetDefaultReturnLocation is not called.
            If cSession.dsCache.Tables("tblLocation") Is Nothing Then
            Else

                With cmbLocation
                    ' Only active locations of the logged-in site are listed. For example, site 3
                    ' gives the filter "SiteID=3 AND isActive=1".
                    .DataSource = New DataView(cSession.dsCache.Tables("tblLocation"), "SiteID=" & cSession.LogedInSiteID.ToString & " AND isActive=1", "", DataViewRowState.CurrentRows)
                    .DisplayMember = "Name"
                    .ValueMember = "LocationID"
                End With

                ' Called only after cmbLocation has received its data source.
                SetDefaultReturnLocation() ' Added on 31-05-2011

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Public Sub PopulateItem()
        Try
            Dim drOriginalInvoice() As DataRow
            Dim drOriginalSaleOrderDetail() As DataRow
            Dim drReturnSaleOrderDetail() As DataRow
            Dim drReturnSaleOrderItem() As DataRow
            Dim drTrackableItem() As DataRow
            Dim drSupplier() As DataRow
            Dim iOrigSaleOrderDetailID As Integer
            ' New returns and exchanges use the current detail ID, and an existing exchange takes
            ' ExistingSaleOrderDetailID from drAlreadyReturned. Any other option leaves the ID at
            ' 0.
            If eReturnOption = enumReturnOption.ItemReturnNew Or eReturnOption = enumReturnOption.ItemExchangeNew Then
                iOrigSaleOrderDetailID = iSaleOrderDetailID
            ElseIf eReturnOption = enumReturnOption.ItemExchangeExisting Then
                iOrigSaleOrderDetailID = drAlreadyReturned("ExistingSaleOrderDetailID")
            End If
            ' Everything up to the matching End If depends on finding the invoice line for
            ' iLineID. With no match, the labels, fee and quantity keep their previous values.
            drOriginalInvoice = FindOriginalInvoiceItemL(iLineID, dtOriginalInvoice)

            If drOriginalInvoice.Length > 0 Then
                lblProductName.Text = drOriginalInvoice(0)("ProductName").ToString
                If IsNumeric(drOriginalInvoice(0)("ProductTypeID")) Then
                    iReturnedProductTypeID = CInt(drOriginalInvoice(0)("ProductTypeID"))
                End If
                ' A trackable item shows its supplier and enables the RA number and all-components
                ' check. A non-trackable item shows "-" and disables both.
                If iTrackableItemID > 0 Then
                    drTrackableItem = FindTrackableItem(iTrackableItemID, dtTrackableItem)
                    ' added on 18/05/2012
                    drSupplier = FindSupplier(CInt(drTrackableItem(0)("SupplierID")), mdsLookups.Tables("tblSupplier"))
                    lblSupplier.Text = drSupplier(0)("Name").ToString
                    txtRANumber.Enabled = True
                    chkAllComponentsIncluded.Enabled = True

                    ' Also records the stock age and marks the line as trackable.
                    sStockAge = CStr(drTrackableItem(0)("StockAge"))
                    bIsTrackable = True
                Else
                    lblSupplier.Text = "-"
                    txtRANumber.Enabled = False
                    chkAllComponentsIncluded.Enabled = False
                End If

                drOriginalSaleOrderDetail = FindSaleOrderDetail(iOrigSaleOrderDetailID, dtOriginalSaleOrderDetail)

                ' A multiple return that already has a location preselects that location.
                ' Otherwise the destination is reset to the return pool.
                If IsMultipleReturn = True And ReturnLocationID <> 0 Then
                    cmbLocation.SelectedValue = ReturnLocationID
                Else
                    cmbReturnDestination.SelectedIndex = 0
                End If


                ' Intangible lines lock the destination, RA number and component check. This
                ' overrides the enabling done above for trackable items.
                If Not IsDBNull(drOriginalSaleOrderDetail(0)("bIntangible")) AndAlso CBool(drOriginalSaleOrderDetail(0)("bIntangible")) Then
                    cmbReturnDestination.Enabled = False
                    txtRANumber.Enabled = False
                    chkAllComponentsIncluded.Enabled = False
                End If

                'process customer return policy setup

                gbRefReturnOptions.Text = String.Format(gbRefReturnOptions.Tag.ToString, drOriginalInvoice(0)("customerReturnPolicy").ToString)
                ' A DBNull policy flag is treated as False before GetDisplayOption formats it. The
                ' group box title comes from a format string stored in its Tag.
                lblRefOptionRefund.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bRefund")) = True, False, drOriginalInvoice(0)("bRefund")))
                lblRefOptionUpgrade.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bUpgradeOption")) = True, False, drOriginalInvoice(0)("bUpgradeOption")))
                lblRefOptionExchange.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bExchange")) = True, False, drOriginalInvoice(0)("bExchange")))

                lblRefLimitedRefund.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bRefundReturnPeriod")) = True, False, drOriginalInvoice(0)("bRefundReturnPeriod")))
                lblRefLimitedUpgrade.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bUpgradeOptionReturnPeriod")) = True, False, drOriginalInvoice(0)("bUpgradeOptionReturnPeriod")))
                lblRefLimitedExchange.Text = GetDisplayOption(IIf(IsDBNull(drOriginalInvoice(0)("bExchangeReturnPeriod")) = True, False, drOriginalInvoice(0)("bExchangeReturnPeriod")))

                lblRefPeriodRefund.Text = drOriginalInvoice(0)("RefundReturnPeriod").ToString
                ' iMaxPeriod ends as the largest of the three return periods. For example, refund
                ' 14, upgrade 30 and exchange 7 give 30.
                iMaxPeriod = CInt(drOriginalInvoice(0)("RefundReturnPeriod"))
                lblRefPeriodUpgrade.Text = drOriginalInvoice(0)("UpgradeOptionReturnPeriod").ToString
                iMaxPeriod = Math.Max(iMaxPeriod, drOriginalInvoice(0)("UpgradeOptionReturnPeriod"))
                lblRefPeriodExchange.Text = drOriginalInvoice(0)("ExchangeReturnPeriod").ToString
                iMaxPeriod = Math.Max(iMaxPeriod, drOriginalInvoice(0)("ExchangeReturnPeriod"))

                'end of process customer return policy setup

                txtRestockingFee.Enabled = False
                ' The Tag keeps the unrounded fee while Amount shows it rounded to two places. For
                ' example, 12.3456 is kept in the Tag and 12.35 is displayed.
                txtRestockingFee.Tag = CalculateRestockingFee(drOriginalInvoice(0))
                txtRestockingFee.Amount = Math.Round(CalculateRestockingFee(drOriginalInvoice(0)), 2)
                ' VAT and total start at zero until another step recalculates them.
                txtVAT.Amount = "0.00"
                txtTotalFee.Amount = "0.00"

                ' The Tag holds the returnable quantity as a reference alongside whatever is
                ' typed. The box can be edited only when the caller allowed it.
                txtQuantityReturned.Text = iReturnableQuantity
                txtQuantityReturned.Tag = iReturnableQuantity
                txtQuantityReturned.Enabled = bReturnableQuantityEditable
            End If
            ' When a previous return row is supplied, its saved values overwrite the defaults set
            ' above.
            If Not drAlreadyReturned Is Nothing Then
                drReturnSaleOrderDetail = FindSaleOrderDetail(iSaleOrderDetailID, dtReturnOrderDetail)
                If iTrackableItemID > 0 Then
                    drReturnSaleOrderItem = FindSaleOrderItemTI(iTrackableItemID, dtReturnOrderItem)
                    ' A null RA number shows as blank, and a null component flag defaults to
                    ' checked.
                    txtRANumber.Text = IIf(IsDBNull(drReturnSaleOrderItem(0)("RANumber")), "", drReturnSaleOrderItem(0)("RANumber").ToString)
                    chkAllComponentsIncluded.Checked = IIf(IsDBNull(drReturnSaleOrderItem(0)("bAllComponentsIncluded")), True, drReturnSaleOrderItem(0)("bAllComponentsIncluded"))
                    ' Status 6 selects the pool and status 1 selects stock. Any other status
                    ' leaves the destination as it was.
                    Select Case drReturnSaleOrderItem(0)("ItemStatusID")
                        Case 6
                            cmbReturnDestination.SelectedIndex = 0
                        Case 1
                            cmbReturnDestination.SelectedIndex = 1
                    End Select
                    iInventoryPreviousStatusID = drReturnSaleOrderItem(0)("ItemStatusID")
                Else
                    ' Non-trackable lines are assumed to have come from status 6.
                    iInventoryPreviousStatusID = 6
                End If
                If Not IsDBNull(drReturnSaleOrderDetail(0)("LocationID")) Then
                    cmbLocation.SelectedValue = drReturnSaleOrderDetail(0)("LocationID")
                End If
                If IsNumeric(drReturnSaleOrderDetail(0)("SupplierReturnReasonID")) Then
                    cmbSupReturnType.SelectedValue = drReturnSaleOrderDetail(0)("SupplierReturnReasonID")
                End If
                If IsNumeric(drReturnSaleOrderDetail(0)("ReturnReasonID")) Then
                    cmbReturnReason.SelectedValue = drReturnSaleOrderDetail(0)("ReturnReasonID")
                End If
                txtComment.Text = drReturnSaleOrderDetail(0)("ReturnComment").ToString
                ' The Tag takes the saved fee even when it is not numeric. Amount changes only for
                ' a numeric value, so otherwise the calculated fee stays on display.
                txtRestockingFee.Tag = drReturnSaleOrderDetail(0)("RestockingFee")
                If IsNumeric(drReturnSaleOrderDetail(0)("RestockingFee")) Then
                    txtRestockingFee.Amount = Math.Round(drReturnSaleOrderDetail(0)("RestockingFee"), 2)
                End If
                If Not IsDBNull(drReturnSaleOrderDetail(0)("LocationID")) Then
                    ' Keeps the saved location as the inventory's previous location.
                    iInventoryPreviousLocationID = CInt(drReturnSaleOrderDetail(0)("LocationID"))
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only the three item options listed go to PopulateItem. Every other value, including
    ''' ItemReturnExisting and ConnectionDisconnection, builds the connections grid.
    ''' </summary>
    Private Sub PopulateOptions()
        Try
            If eReturnOption = enumReturnOption.ItemReturnNew Or eReturnOption = enumReturnOption.ItemExchangeNew Or eReturnOption = enumReturnOption.ItemExchangeExisting Then
                PopulateItem()
            Else
                PopulateConnections()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
