' Builds the column layout of the manager console's details grid for the work queue passed in. One
' method unbinds and empties dgvDetails and reads the sale-admin visibility setting. It then runs
' one Select Case branch per queue, which adds columns through mCommon.AddDataGridViewColumn, each
' pairing a header with a bound field, and hides key columns once they are in. Alongside the
' columns, the branches set row selection options and some form controls. Form fields such as
' bWithSaleOrderValue, mbSystemSettingCreditControl and mdtCustomerDeliveryStatus must hold their
' values before the call, and the queue's data is bound after it.
Option Compare Text
Option Strict Off
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports AxInterop
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.StaffCommission

Imports System.Drawing.Printing
Imports Calritro.View.Commission

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Methods"

#Region "Grid"

    ''' <summary>
    ''' Rebuilds dgvDetails for one work queue. Each Case sets the selection behaviour, adds the
    ''' columns in display order and sets any extra visibility. The second argument pairs each
    ''' header with a field name. The same header uses different field names in different queues,
    ''' such as Channel and ChannelName, or CustomerName, CustomerDealerName and
    ''' CustomerNameForManager. Copy a column between branches only after checking the fields the
    ''' target queue's data carries.
    ''' </summary>
    Private Sub CreateGridColumn(ByVal enCompanyDepartmentFunctionID As CompanyDepartmentFunction)
        ' Detaching the data source first leaves the grid with no rows while its columns are
        ' replaced. The caller has to bind this queue's data after this method returns. With
        ' AutoGenerateColumns off, only the columns added here will show.
        dgvDetails.DataSource = Nothing
        ' Removing the old columns straight after unbinding means every branch below starts from
        ' an empty collection. That includes the branches that never call Clear themselves, such
        ' as Sale_ReadyForPPOBackend, the despatch queues and the fulfilment queue. Without this
        ' line, those branches would append their columns after the previous queue's, and the grid
        ' would show both layouts side by side.
        dgvDetails.Columns.Clear()


        '-----------------------------------------------------------
        'Mapped the Column name with a variable
        '-----------------------------------------------------------

        Dim bIsSaleAdminInfoVisibleSetting As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=56")(0).Item("Value")
        Dim bIsSaleAdminInfoVisibleColumn As Boolean = False
        ' One handler covers everything from here to End Select. A failure partway through a
        ' branch stops at that line and skips the rest of that branch, including any hide-by-name,
        ' pnlInnerBottom or activation-date step written after it. Code placed after End Select
        ' would still run, since the Catch does not leave the method early.
        Try
            ' Turning auto-generation off on every call undoes the True that Case Else sets.
            ' Without it, a queue with no layout would leave the grid generating extra columns
            ' when a queue with a layout is shown next. It has to be in place before the caller
            ' binds data, because the grid decides whether to generate columns when the data
            ' source is set.
            dgvDetails.AutoGenerateColumns = False
            ' With header visual styles off, the grid draws column headers from its own header
            ' cell styles instead of the operating system theme. Any header colours or fonts set
            ' on dgvDetails therefore show. Like auto-generation above, this is reapplied on every
            ' call, and no branch turns it back on.
            dgvDetails.EnableHeadersVisualStyles = False

            ' Only the queues named in a Case get columns of their own. Any other value shows the
            ' columns its data brings (Case Else). RowHeadersVisible, MultiSelect,
            ' SelectionMode, AllowUserToAddRows, RowTemplate.Height, pnlInnerBottom and the
            ' activation date controls are set only by some branches. A branch that skips one of
            ' them keeps whatever the queue shown before it left.
            Select Case enCompanyDepartmentFunctionID
                ' These nine queues share one layout, with small differences gated on the queue
                ' inside. Sale_Return_Tampered is built here, while Sale_Tampered has its own
                ' branch with IMEI and SIM columns.
                Case CompanyDepartmentFunction.Sale_ReturnAuthorizationPending, CompanyDepartmentFunction.Sale_AuthorizationPending, CompanyDepartmentFunction.Sale_ValidatePending, CompanyDepartmentFunction.Sale_ValidateFailed, CompanyDepartmentFunction.Sale_ItemDespatched, CompanyDepartmentFunction.Sale_DealerOrder_Backorder, CompanyDepartmentFunction.Sale_ToBeAudited, CompanyDepartmentFunction.Sale_DownloadNow, CompanyDepartmentFunction.Sale_Return_Tampered, CompanyDepartmentFunction.Sale_Incomplete, CompanyDepartmentFunction.Sale_POPending, CompanyDepartmentFunction.Sale_CV2AVSPending, CompanyDepartmentFunction.Sale_QuotationPending, CompanyDepartmentFunction.Sale_IdentityPending, CompanyDepartmentFunction.Sale_RejectedSaleOrders, CompanyDepartmentFunction.Sale_RejectedSaleReturns, CompanyDepartmentFunction.Sale_CreditControlPending
                    ' Row headers, one selected row and full-row selection are set together here.
                    ' Where the bSelect check box is present, its cell values are independent of
                    ' which row is selected.
                    dgvDetails.RowHeadersVisible = True ' For Row selection purpose
                    dgvDetails.MultiSelect = False ' For Row selection purpose
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                    ' The Case above lists seventeen queue values, and all of them share this one
                    ' With block. The check box test below picks out seven of them, and the other
                    ' ten start with Sale Order Ref. Because the values share one block, any
                    ' column added here without an If around it appears in every one of the
                    ' seventeen queues.
                    With dgvDetails.Columns
                        ' This second Clear finds the collection already empty from the start of
                        ' the method, so it removes nothing. It would only matter if columns were
                        ' added above it within this branch.
                        .Clear()
                        ' Only these four queues get the leading bSelect check box. In them
                        ' SaleOrderRef is the second column, while in the other five queues of
                        ' this group it is the first. Look columns up by name, not by position.
                        If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_ReturnAuthorizationPending OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_AuthorizationPending OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_ValidatePending OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_ValidateFailed OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_RejectedSaleOrders OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_RejectedSaleReturns OrElse enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_CreditControlPending Then
                            ' The seven queues named in the condition are
                            ' Sale_ReturnAuthorizationPending, Sale_AuthorizationPending, both
                            ' validation queues, both rejected queues and
                            ' Sale_CreditControlPending. The column has an empty header, so only
                            ' the tick boxes show, centred in a width of 25. It passes False as
                            ' the fifth argument, like the other selector check boxes, and takes
                            ' the same trailing True as Sale Order Ref. below.
                            .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True)) ' To select the checkbox
                        End If
                        ' This call shows the long form of mCommon.AddDataGridViewColumn used
                        ' throughout. In order, it takes header, bound field, width, alignment, a
                        ' flag, column type and format string. Four slots follow, usually Nothing,
                        ' Nothing, "" and "", and only the combo column in Sale_PendingGoodsIn
                        ' fills the last three, with a list source, a display field and a value
                        ' field. Then come sort mode, 0 and the context menu, optionally followed
                        ' by more flags.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' The Credit Control column needs both the credit-control setting and the
                        ' Sale_AuthorizationPending queue. No other queue in this group ever gets
                        ' it.
                        If mbSystemSettingCreditControl = True Then
                            ' The inner test is reached only when mbSystemSettingCreditControl is
                            ' True. Nothing in this method loads that form field, so it must
                            ' already hold the credit-control setting when the layout is built. A
                            ' value set later takes effect only on the next call.
                            If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_AuthorizationPending Then
                                ' When added, this column sits between Sale Order Ref. and Sale
                                ' Date. In Sale_AuthorizationPending, every later column therefore
                                ' moves one place right whenever the credit-control setting is on.
                                ' It is a check box column used for display, passes True as the
                                ' fifth argument like the text columns, and has no trailing flags.
                                .Add(mCommon.AddDataGridViewColumn("Credit Control", "bCreditApproved", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            End If
                        End If
                        ' As a .NET custom date format, dd gives a two-digit day and MMM the
                        ' culture's short month name. hh is a 12-hour clock padded to two digits
                        ' and tt adds the AM/PM marker, so 14:05 shows as 02:05 PM. Each "/" is
                        ' replaced by the current culture's date separator rather than printed as
                        ' a slash.
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Site binds SiteName here and in the other sale layouts that show a site.
                        ' Sale_GradePending and Sale_CreditCheckDiscountCode bind a field named
                        ' Site under the same header, and Purchase_Reject binds Site under
                        ' Purchasing For. A data source shaped for one of these layouts leaves the
                        ' other's site column empty.
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' In this group Channel binds a field named Channel. Sale_UpcomingContact,
                        ' like the PPO and item-pending queues, binds ChannelName under the same
                        ' header and carries a hidden ChannelID as well. Check the field list of
                        ' the data a queue receives before copying this column into another
                        ' branch.
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                        ' Only Sale_ValidatePending shows the customer as a link column. The other
                        ' queues in this group show the same field as plain text.
                        If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_ValidatePending Then
                            ' Both arms of this If add a column with the same header, the field
                            ' CustomerName and a width of 225. The column's position and field are
                            ' therefore the same in every queue of the group. Only the cell type
                            ' changes: a link cell in Sale_ValidatePending and plain text in the
                            ' other sixteen queues.
                            .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        Else
                            .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If

                        ' One column shows the field POORCampaignCode under a header that names
                        ' both a PO reference and a campaign code. The same header and field are
                        ' used in the pack-number, courier-confirmation, proof-review and
                        ' activation layouts, always with an empty format and a width of 150.
                        .Add(mCommon.AddDataGridViewColumn("PO Ref./Campaign Code", "POORCampaignCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Employee binds FullName, while the optional Sale Admin column just below
                        ' binds AdminFullName. The two names come from separate fields of the same
                        ' row, and a data source needs both fields for both columns to fill.
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Admin appears only when the setting read at the start of this
                        ' method is true. Many queues never add it, whatever the setting,
                        ' including the purchase, despatch, repair and loan queues.
                        If bIsSaleAdminInfoVisibleSetting Then
                            ' In this group the admin column follows Employee and comes before the
                            ' value and GP columns. Its presence moves Sale Order value, Minimum
                            ' GP, GP, the validation note and Reason one place to the right. Code
                            ' that finds those columns by index would land on the wrong one when
                            ' the setting changes.
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        'Show the GP columns When Sale order value setting turn on
                        If bWithSaleOrderValue = 1 Then
                            ' The format is the session currency symbol followed by "00.00". That
                            ' means at least two integer digits, exactly two decimals and no
                            ' thousands separator. With a symbol of £, 5.5 shows as £05.50 and
                            ' 1234.567 as £1234.57.
                            .Add(mCommon.AddDataGridViewColumn("Sale Order value", "SaleAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            'If Employee Access permitted to PricingGPvisibilityAccess - show the GP columns
                            If mCommon.EmployeeAccessPermited(79, False) = True Then
                                ' "00" rounds to a whole number with at least two digits. For
                                ' example, 7 shows as 07 and 45.6 as 46, with no decimals.
                                .Add(mCommon.AddDataGridViewColumn("Minimum GP", "MinimumGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                                ' Two conditions stack around the three money and margin columns:
                                ' bWithSaleOrderValue must be 1 for any of them, and the access
                                ' check on 79 must pass for the two GP columns. With the value
                                ' setting at 1 and the check failing, only Sale Order value is
                                ' shown. With the setting at anything else, none of the three
                                ' appear and the access check is never called.
                                .Add(mCommon.AddDataGridViewColumn("GP", "AchievedGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            End If
                        End If
                        ' Validate reason Column
                        If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_ValidatePending Then
                            ' The validation note is added only for Sale_ValidatePending. In that
                            ' queue it sits after the value and GP columns when those are shown.
                            .Add(mCommon.AddDataGridViewColumn("Order Validation Note", "OrderValidationNote", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        'Hide Reason column for all the scrmanagers expect Auth pending
                        If enCompanyDepartmentFunctionID = CompanyDepartmentFunction.Sale_AuthorizationPending Then
                            ' Worked layout for Sale_AuthorizationPending with every option on:
                            ' fifteen columns, in the order bSelect, Sale Order Ref., Credit
                            ' Control, Sale Date, Site, Channel, Customer/ Dealer, PO
                            ' Ref./Campaign Code, Employee, Sale Admin, Sale Order value, Minimum
                            ' GP, GP, Reason and the hidden SaleOrderID. Sale_ValidatePending
                            ' never reaches this line, and its validation note sits where Reason
                            ' sits here.
                            .Add(mCommon.AddDataGridViewColumn("Reason", "Reason", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        ' Every key column in this method is added in one of two ways. Either it
                        ' takes the trailing False, -1, False arguments, or it is hidden by name
                        ' with Visible = False after it is added. A new key column should follow
                        ' one of the two patterns.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                    End With
                    ' pnlInnerBottom is only ever hidden in this method, never shown. The branches
                    ' that do not touch it leave it as the previous queue set it.
                    pnlInnerBottom.Visible = False

                ' These three queues share one layout of order, tariff, handset, service provider
                ' and network details. They set the same row header and selection options as the
                ' first group, then rebuild the columns from an empty collection. Three network
                ' fields and the customer key travel as hidden columns at the end.
                Case CompanyDepartmentFunction.Sale_PackNumberPending, CompanyDepartmentFunction.Sale_ProofsPending, CompanyDepartmentFunction.Sale_AwaitingNetworkConfirmation
                    dgvDetails.RowHeadersVisible = True ' For Row selection purpose
                    dgvDetails.MultiSelect = False ' For Row selection purpose
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                    With dgvDetails.Columns
                        .Clear()
                        ' Sale Order Ref. is 150 wide here and takes the trailing True, as in the
                        ' first group. The two layouts start alike and differ from the second
                        ' column on.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' Connection Ref. is added only for the pack-number and proofs queues.
                        ' Sale_AwaitingNetworkConfirmation shares the rest of this layout without
                        ' it.
                        Select Case enCompanyDepartmentFunctionID
                            ' The inner Select has no Case Else, so
                            ' Sale_AwaitingNetworkConfirmation passes straight on to Phone Number.
                            ' In that queue Phone Number is the second column instead of the
                            ' third, and every column after it sits one index earlier than in the
                            ' other two queues.
                            Case CompanyDepartmentFunction.Sale_PackNumberPending, CompanyDepartmentFunction.Sale_ProofsPending
                                ' Connection Ref. binds a field named Reference.
                                ' Sale_AwaitingCourierConfirmation and its group show the same
                                ' field under the same header. The despatch, purchase and
                                ' registration queues show Reference under headers of their own.
                                .Add(mCommon.AddDataGridViewColumn("Connection Ref.", "Reference", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        End Select
                        ' Phone Number takes the trailing True, as do Sale Order Ref. and
                        ' Connection Ref. before it. The visible columns after it pass no trailing
                        ' flag, and only the hidden keys at the end pass the three-value flag
                        ' pattern.
                        .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' User Name binds UserName and Employee further on binds FullName. These
                        ' rows therefore show two separate name fields, and the data for these
                        ' queues must carry both.
                        .Add(mCommon.AddDataGridViewColumn("User Name", "UserName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("PO Ref./Campaign Code", "POORCampaignCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Tariff, Handset and Service Provider are each 200 wide. Handset binds
                        ' HandSet with a capital S. Keep that spelling wherever the field is
                        ' matched in data or in code that reads the column.
                        .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Service Provider", "ServiceProvider", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Admin follows Employee in this group as well and comes before the
                        ' hidden SaleOrderID. When the setting is on, it is the last visible
                        ' column before Request Status.
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        ' SaleOrderID is hidden through its trailing False, -1, False arguments
                        ' and sits between the admin column and Request Status in add order. A
                        ' hidden column takes no space on screen, so Request Status appears
                        ' directly after Sale Admin, or after Employee when the admin column is
                        ' left out.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' Request Status is the last visible column in this group. Everything
                        ' added after it is a hidden key carried for each row.
                        .Add(mCommon.AddDataGridViewColumn("Request Status", "RequestStatus", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                        ' The field is spelled NetworkTrasactionID, and that spelling must be used
                        ' wherever this column or its value is looked up. It passes False as the
                        ' fifth argument along with the hiding trailing flags. SaleOrderID above
                        ' passes True in that position.
                        .Add(mCommon.AddDataGridViewColumn("Network Trasaction ID", "NetworkTrasactionID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' NetworkStatus is carried only in this group. The courier and
                        ' Sale_Tampered queues carry the other network and customer key columns
                        ' but not this one.
                        .Add(mCommon.AddDataGridViewColumn("NetworkStatus", "NetworkStatus", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' NetworkID and CustomerID are hidden keys carried per row with the same
                        ' arguments as the transaction ID. The courier and Sale_Tampered layouts
                        ' add the same pair with identical arguments, so code that reads them by
                        ' name works in any of those queues.
                        .Add(mCommon.AddDataGridViewColumn("NetworkID", "NetworkID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                    End With
                    ' The panel is hidden after the With block ends, so this line is reached only
                    ' when every column above was added without a failure.
                    pnlInnerBottom.Visible = False

                ' Row headers off, multi-select on and the IsSelected check box let several orders
                ' be ticked at once. This branch does not set pnlInnerBottom, so the panel stays
                ' as the previous queue left it.
                Case CompanyDepartmentFunction.Sale_AwaitingCourierConfirmation, CompanyDepartmentFunction.Sale_CreditCheckPending, CompanyDepartmentFunction.CustomerService_ConnectionPending, CompanyDepartmentFunction.Equipment_Pending
                    ' The With block opens before the three selection settings, but those lines
                    ' name dgvDetails in full. They act on the grid, not on its column collection.
                    ' Only the lines that begin with a dot use the With target.
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = False ' For Row selection purpose
                        dgvDetails.MultiSelect = True ' For Row selection purpose
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        ' Clearing inside the With finds an empty collection, so the check box
                        ' added next becomes column 0.
                        .Clear()
                        ' The selector here binds IsSelected, while other queues bind bSelect,
                        ' BSelect, bActionSelect or Select. Code that collects ticked rows has to
                        ' use the field of the queue currently shown. At 40 wide, it is wider than
                        ' the 20 to 25 most other check box columns use.
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' Sale Order Ref. is only 85 wide here, against 150 in the authorisation
                        ' and pack-number layouts. Customer/ Dealer next to it is 200 rather than
                        ' 225. Both take the trailing True.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Service Provider", "ServiceProvider", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 160, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Date comes sixth in this layout, after Employee, whereas the
                        ' authorisation group puts it straight after the reference. It uses the
                        ' same date and 12-hour time pattern, at 130 wide.
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Credit Check Comment binds ReasonText. Sale_DealerOrder_Lost and
                        ' Suspended_Connections show a column under the same header bound to
                        ' CreditCheckComment. The two layouts therefore need differently named
                        ' fields for the same header.
                        .Add(mCommon.AddDataGridViewColumn("Credit Check Comment", "ReasonText", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Connection Ref. here binds Reference with no trailing flag, at 140 wide.
                        ' The pack-number layout gives the same column a trailing True and a width
                        ' of 150.
                        .Add(mCommon.AddDataGridViewColumn("Connection Ref.", "Reference", 140, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User Name", "UserName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("PO Ref./Campaign Code", "POORCampaignCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Admin comes after Handset and before Request Status here. When
                        ' shown, it is the last column before the status and the hidden keys.
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If

                        .Add(mCommon.AddDataGridViewColumn("Request Status", "RequestStatus", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                        ' The hidden key columns start here. All of them pass False as the fifth
                        ' argument together with the False, -1, False trailing flags, except
                        ' SaleOrderID at the end, which passes True as the fifth argument.
                        .Add(mCommon.AddDataGridViewColumn("Network Trasaction ID", "NetworkTrasactionID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("NetworkID", "NetworkID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' RequestedConnectionIDs is carried only by the courier confirmation
                        ' queue. A lookup by that name in any other queue finds no column.
                        .Add(mCommon.AddDataGridViewColumn("RequestedConnectionIDs", "RequestedConnectionIDs", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' SaleOrderID is the last column in this layout. RequestedConnectionIDs
                        ' just before it is added for all four queue values of this Case, because
                        ' nothing inside the With tests which of the four is being built.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        '---------------------------------------------------------------------------
                        ' Details to be displayed in Manager console
                        '---------------------------------------------------------------------------

                    End With
                    ' Only this queue shows the activation date picker and its label. Nothing in
                    ' this method hides them again, so they stay on screen after the grid is
                    ' rebuilt for another queue.
                    dtpActivationDate.Visible = True
                    ' The picker and its label are made visible for all four queue values of this
                    ' Case, not just the courier queue. They are set after the With block, so a
                    ' failure while adding columns leaves both as they were.
                    lblActivationDate.Visible = True
                    ' Date.Now carries the current time as well as the date. Whether the time part
                    ' is shown depends on the picker's own format.
                    dtpActivationDate.Value = Date.Now

                ' SaleOrderID is added without the trailing arguments and then hidden by name
                ' after the With. Sale Admin is added after it. The hide must stay after both the
                ' Add and the With.
                Case CompanyDepartmentFunction.Sale_PendingProofReview
                    ' This queue sets the three selection options inside the With, as the courier
                    ' group does, but with row headers on and single selection.
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = True ' For Row selection purpose
                        dgvDetails.MultiSelect = False ' For Row selection purpose
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        ' Sale Order Ref. is 100 wide here and takes the trailing True. No check
                        ' box column is added, so this queue offers only row selection for
                        ' choosing an order.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' The header text of Estimated Delivery Date ends with a space, and the
                        ' format shows the date without a time. Sale_ReadyForPPOBackend and
                        ' Sale_ItemPending use the same header text, field and format, so a header
                        ' match needs the trailing space in all three.
                        .Add(mCommon.AddDataGridViewColumn("Estimated Delivery Date ", "EstimatedDeliveryDate", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("PO Ref./Campaign Code", "POORCampaignCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' SaleOrderID is 60 wide and passes neither a False fifth argument nor the
                        ' trailing flags. It starts out visible and relies on the hide after the
                        ' With to keep it off screen.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                        If bIsSaleAdminInfoVisibleSetting Then

                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                    End With
                    ' The column lookup is by name. If no column of that name exists, the indexer
                    ' gives Nothing, setting Visible throws, and the Catch reports it with the
                    ' grid half built.
                    dgvDetails.Columns("SaleOrderID").Visible = False
                    ' pnlInnerBottom is hidden only after the SaleOrderID hide succeeds. If that
                    ' lookup failed, the Catch would take over and the panel would stay as the
                    ' previous queue left it.
                    pnlInnerBottom.Visible = False

                ' This branch and several that follow never call Clear or set the selection
                ' options. The grid is already empty from the start of the method.
                ' RowHeadersVisible, MultiSelect and SelectionMode stay as the previous queue left
                ' them.
                Case CompanyDepartmentFunction.Sale_ReadyForPPOBackend
                    ' This is the shorter overload: header, field, width, alignment, flag, column
                    ' type and context menu, with no format string. SaleOrderID goes in at index 0
                    ' with no hiding flags, so the hide further down is what keeps it off screen.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 60, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The selector binds bActionSelect under the header Select, 50 wide, using the
                    ' short overload. Along with Sale_AwaitingDeliveryConfirmation, this is one of
                    ' two layouts whose check box column has a visible header.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Select", "bActionSelect", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                    ' Sale Date uses the long overload so it can carry the date and time pattern.
                    ' It ends with a single trailing False, not the three-value pattern of the key
                    ' columns.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False))
                    ' At 275 wide, this is the widest Customer/ Dealer column in any layout. It
                    ' binds CustomerName with the short overload.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 275, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1)) ' Customer
                    ' Sale Reference binds SaleOrderRef, the field other layouts head Sale Order
                    ' Ref. Code that finds columns by header text would not find this one under
                    ' that name.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "ChannelName", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Only Accessory is a check box column used to show a flag. Its fifth argument
                    ' is True, and it passes Nothing where the other columns in this branch pass
                    ' ContextMenuStrip1.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Only Accessory", "bAccessoryOnly", 70, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Estimated Delivery Date ", "EstimatedDeliveryDate", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Status binds AllocationStatus, which no other layout uses.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Status", "AllocationStatus", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' SaleOrderID goes in first and is hidden here, so the Select check box is the
                    ' first visible column. Sale Admin, when shown, is added after the hide and
                    ' lands at the far right.
                    dgvDetails.Columns("SaleOrderID").Visible = False
                    ' The admin check reuses the setting read at the start of the method. In this
                    ' queue, Sale Admin is the tenth column when shown, after Status.
                    If bIsSaleAdminInfoVisibleSetting Then
                        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End If


                ' This queue, like Sale_ReadyForPPOBackend, binds Channel to ChannelName, where
                ' the sale authorisation queues use Channel. The Customer/ Dealer column here
                ' passes no format argument, while Sale Date uses the long overload with a date
                ' format.
                Case CompanyDepartmentFunction.Sale_ItemPending
                    ' SaleOrderID is 50 wide here and goes in first through the short overload
                    ' with no hiding flags. It stays visible until the hide that follows the
                    ' Partial Delivery column.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Sale Date is 130 wide and, as in Sale_ReadyForPPOBackend, ends with a single
                    ' trailing False.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 165, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1)) ' Customer
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "ChannelName", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Sales Person binds SalePerson here and in the lost and suspended connection
                    ' queues. Sale_GradePending and Sale_CreditCheckDiscountCode bind SalesPerson
                    ' instead. The two spellings are different fields, so data prepared for one
                    ' layout leaves the other's column blank.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sales Person", "SalePerson", 105, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The session currency symbol is joined to the front of "00.00" and becomes
                    ' literal text in the pattern. A symbol containing a 0, a # or a period would
                    ' therefore be read as part of the pattern. With £, 0.4 shows as £00.40.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Amount", "TotalAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Only Accessory is added here with the same arguments as in
                    ' Sale_ReadyForPPOBackend, including Nothing for the context menu.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Only Accessory", "bAccessoryOnly", 70, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                    ' Courier binds a field named Courier, the same field Sale_UpcomingContact
                    ' uses. The despatch layouts bind CourierName under the same header.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "Courier", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1)) ' Courier
                    ' DespatchOpenedBy is hidden through its trailing False, -1, False flags and
                    ' passes Nothing for the context menu. Its header text repeats the field name.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchOpenedBy", "DespatchOpenedBy", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Estimated Delivery Date ", "EstimatedDeliveryDate", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Sale Status binds SaleOrderStatusDescription. Sale_UpcomingContact shows its
                    ' status from SaleOrderStatus and keeps a hidden SaleOrderStatusID, so status
                    ' fields differ between the two queues.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Status", "SaleOrderStatusDescription", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1)) ' Status desc
                    ' Partial Delivery shows the text field IsPartialDeliveryAcceptedDescription.
                    ' The flag itself goes into a separate column that is hidden straight after it
                    ' is added.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Partial Delivery", "IsPartialDeliveryAcceptedDescription", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' SaleOrderID is hidden before the partial-delivery flag is added, and the
                    ' flag is hidden straight after its own Add. Each hide must follow the Add of
                    ' the column it names.
                    dgvDetails.Columns("SaleOrderID").Visible = False
                    ' The IsPartialDeliveryAccepted flag is kept as a hidden column beside its
                    ' visible description column, Partial Delivery.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("IsPartialDeliveryAccepted", "IsPartialDeliveryAccepted", 10, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The flag column is 10 wide and added with the short overload, so it is
                    ' visible until this line runs.
                    dgvDetails.Columns("IsPartialDeliveryAccepted").Visible = False
                    ' In this queue pnlInnerBottom is hidden before the admin column is added. A
                    ' failure while adding that column still leaves the panel hidden.
                    pnlInnerBottom.Visible = False
                    ' Sale Admin is added after both hidden columns. When shown, it is the
                    ' rightmost column in this queue.
                    If bIsSaleAdminInfoVisibleSetting Then
                        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End If

                ' The despatch queues are keyed on DespatchID rather than SaleOrderID. Their
                ' customer column binds CustomerDealerName and their courier column binds
                ' CourierName, unlike the sale queues.
                Case CompanyDepartmentFunction.Sale_PendingDespatch
                    ' The selector binds BSelect with a capital B, where most queues bind bSelect.
                    ' It is 20 wide, uses the long overload and passes Nothing for the context
                    ' menu, unlike the other columns in this branch.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "BSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                    ' DespatchID goes in second through the short overload and stays visible until
                    ' the hide after the last Add.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Date", "DespatchDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Customer/ Dealer binds CustomerDealerName at 165 wide, as in the customer
                    ' collection and goods-in layouts.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerDealerName", 165, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Reference here is the despatch reference. Sale_ReadyForCustomerCollection
                    ' shows the same field under the header Despatch Ref.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Channel binds Channel here, as in the sale authorisation queues, and is 130
                    ' wide.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' DespatchID is hidden after all the Adds, so the check box is the first
                    ' visible column.
                    dgvDetails.Columns("DespatchID").Visible = False
                    pnlInnerBottom.Visible = False

                ' Two references are shown here: SaleOrderRef headed Sale Ref., and Reference
                ' headed Despatch Ref. The other despatch queues show only Reference.
                Case CompanyDepartmentFunction.Sale_ReadyForCustomerCollection
                    ' Unlike Sale_PendingDespatch, this queue adds no check box. DespatchID is
                    ' column 0, and Despatch Date becomes the first visible column once the key is
                    ' hidden.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Date", "DespatchDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerDealerName", 165, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Ref.", "SaleOrderRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Ref.", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Courier binds CourierName at the same 150 width as in Sale_PendingDespatch.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Once DespatchID is hidden, the layout has seven columns, six of them
                    ' visible.
                    dgvDetails.Columns("DespatchID").Visible = False
                    pnlInnerBottom.Visible = False

                ' The Select check box follows the hidden DespatchID, so it is the first visible
                ' column. Collected On uses the same date and time format as Despatch Date.
                Case CompanyDepartmentFunction.Sale_AwaitingDeliveryConfirmation
                    ' DespatchID goes in first through the short overload. The Select check box is
                    ' column 1.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Select", "bActionSelect", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Date", "DespatchDate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Tracking No binds CourierTrackingNumber. The goods-in layout binds a field
                    ' spelled Couriertrackingnumber, with different capitals, so match each
                    ' spelling as written.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Tracking No", "CourierTrackingNumber", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Collected On binds CollectionDateTime, which no other layout uses.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Collected On", "CollectionDateTime", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns("DespatchID").Visible = False
                    pnlInnerBottom.Visible = False

                ' Sale_PendingAuth and Purchase_ReadyToOrder build the same columns, except that
                ' ReadyToOrder adds Internal Note and aligns Total to the left. Both hide
                ' PurchaseOrderID after the adds.
                Case CompanyDepartmentFunction.Purchase_PendingAuth
                    ' The check box binds bActionSelect with an empty header and is column 0, and
                    ' PurchaseOrderID is column 1. Once the key is hidden, the check box and Order
                    ' Date are the first two visible columns.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("PurchaseOrderID", "PurchaseOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 175, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Total binds TotalAmount, right-aligned, with the currency format. With £,
                    ' 99.999 rounds to £100.00 and 3 shows as £03.00.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total", "TotalAmount", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Purchasing For binds SiteFor in the pending, ready and supplier backorder
                    ' purchase queues. Purchase_Reject binds Site under the same header.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Purchasing For", "SiteFor", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Once the key is hidden, this layout has seven columns, six of them visible.
                    dgvDetails.Columns("PurchaseOrderID").Visible = False
                    pnlInnerBottom.Visible = False

                Case CompanyDepartmentFunction.Purchase_ReadyToOrder
                    ' Purchase_ReadyToOrder opens the same way as Purchase_PendingAuth, with an
                    ' unlabelled bActionSelect check box followed by PurchaseOrderID, which is
                    ' hidden after the Adds.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("PurchaseOrderID", "PurchaseOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 175, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The only change from Purchase_PendingAuth in this column is MiddleLeft
                    ' alignment. Totals here line up on the left while keeping the same format.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total", "TotalAmount", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Purchasing For", "SiteFor", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Internal Note binds InternalNote and is the last column, 200 wide. The
                    ' backorder receive queues bind the same field under the header Reason.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Internal Note", "InternalNote", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns("PurchaseOrderID").Visible = False
                    pnlInnerBottom.Visible = False

                ' This purchase queue has no check box column. Expected Delivery Date keeps the
                ' time of day, unlike the Estimated Delivery Date columns in the sale queues,
                ' which show the date only.
                Case CompanyDepartmentFunction.Purchase_SupplierBackorder
                    ' With no check box, PurchaseOrderID is column 0, and Order Date becomes the
                    ' first visible column once the key is hidden.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("PurchaseOrderID", "PurchaseOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Expected Delivery Date binds ExpectedDeliveryDate, a different field from
                    ' the EstimatedDeliveryDate that the sale queues bind.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Expected Delivery Date", "ExpectedDeliveryDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 175, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Status binds OrderStatus here. Purchase_Reject and Sale_ReturnAdminPending
                    ' bind a field named Status under the same header.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Status", "OrderStatus", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Purchasing For", "SiteFor", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns("PurchaseOrderID").Visible = False
                    pnlInnerBottom.Visible = False

                ' The fulfilment queue is keyed on FulfilmentOrderID. Its two order counts use
                ' text columns with no number format, aligned left.
                Case CompanyDepartmentFunction.Sale_FulfilmentPending
                    ' FulfilmentOrderID goes in first through the short overload and is hidden at
                    ' the end of the branch. Fulfilment Order Reference then becomes the first
                    ' visible column.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("FulfilmentOrderID", "FulfilmentOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Fulfilment Order Reference", "FulfilmentRef", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 170, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' The count fields are spelled NoOfSaleOrders and NoOFDespatches, with
                    ' different capitals on Of. Use them as written when matching data.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Number of Sale Orders", "NoOfSaleOrders", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Number of Despatched Orders", "NoOFDespatches", 170, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns("FulfilmentOrderID").Visible = False
                    pnlInnerBottom.Visible = False

                ' The hidden key here is SupplierID, not a return ID, so the row's supplier is all
                ' the grid carries to identify it. Age is right-aligned with no format.
                Case CompanyDepartmentFunction.Sale_ReturnAdminPending
                    ' SupplierID is column 0 and the only hidden column, so Supplier Return
                    ' Reference is the first visible one.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SupplierID", "SupplierID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Supplier Return Reference binds SRNRef and Despatch Reference binds
                    ' DespatchRef. Sale_DespatchedToAgent also binds DespatchRef.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Supplier Return Reference", "SRNRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Reference", "DespatchRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Age", "Age", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Status", "Status", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' In "##0.#0" the rightmost 0 after the point fixes how many decimals always
                    ' print, so it always shows two decimals. The integer part has at least one
                    ' digit and no grouping. With a symbol of £, 5 shows as £5.00 and 1234.567 as
                    ' £1234.57. The "00.00" format used elsewhere would pad 5 to £05.00.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Value", "TotalValue", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Credited Value uses the same "##0.#0" pattern as Total Value. With £, a zero
                    ' credit shows as £0.00 and 0.5 as £0.50.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Credited Value", "CreditedValue", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns("SupplierID").Visible = False
                    pnlInnerBottom.Visible = False

                ' This queue has no check box column. Rows are chosen only through multi-row,
                ' full-row selection, since row headers are off.
                Case CompanyDepartmentFunction.Purchase_PendingDelivery
                    ' Row headers are turned off and multi-select on before the With, so several
                    ' rows can be highlighted with the usual Ctrl or Shift clicks.
                    dgvDetails.RowHeadersVisible = False ' For Row selection purpose
                    dgvDetails.MultiSelect = True ' For Row selection purpose
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                    With dgvDetails.Columns
                        .Clear()
                        ' Reference is headed GRN Reference in this queue, and PurchaseReference
                        ' beside it gives the purchase order's own reference. The first five
                        ' columns all take the trailing True.
                        .Add(mCommon.AddDataGridViewColumn("GRN Reference", "Reference", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Purchase Reference", "PurchaseReference", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' Received Date binds DateReceived with the date and 12-hour time pattern
                        ' and a trailing True.
                        .Add(mCommon.AddDataGridViewColumn("Received Date", "DateReceived", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Delivery Reference", "DeliveryRef", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' GRN Value binds ReceivedValue with the "##0.#0" pattern. With £, 12.5
                        ' shows as £12.50.
                        .Add(mCommon.AddDataGridViewColumn("GRN Value", "ReceivedValue", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Status is 80 wide and has no trailing flag, like GRN Value before it.
                        .Add(mCommon.AddDataGridViewColumn("Status", "Status", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With
                    pnlInnerBottom.Visible = False

                ' This branch sets neither the selection options nor pnlInnerBottom. The
                ' DespatchID column is only 10 wide and is hidden after the adds.
                Case CompanyDepartmentFunction.Sale_DespatchedToAgent
                    ' The check box binds bActionSelect with an empty header and is 20 wide, as in
                    ' the purchase queues.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 10, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Ref", "DespatchRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Order Ref", "SaleOrderRef", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Dealer Name binds DealerName, a field no other layout uses.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Dealer Name", "DealerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Date", "DespatchDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Total is right-aligned with "00.00". With £, 7 shows as £07.00.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total", "TotalAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' With DespatchID hidden, the check box and Despatch Ref are the first visible
                    ' columns.
                    dgvDetails.Columns("DespatchID").Visible = False

                ' This queue carries no hidden key column at all. The only per-order identifier in
                ' the grid is the visible Order Reference.
                Case CompanyDepartmentFunction.Sale_ValidateFailedReturn
                    ' The three selection settings inside the With act on the grid itself. With
                    ' row headers off and no check box column, highlighting several rows is the
                    ' only way to pick more than one order.
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = False ' For Row selection purpose
                        dgvDetails.MultiSelect = True ' For Row selection purpose
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                        .Clear()
                        ' Order Reference and Order Date bind SaleOrderRef and SaleDate, the
                        ' fields other layouts head Sale Order Ref. and Sale Date.
                        .Add(mCommon.AddDataGridViewColumn("Order Reference", "SaleOrderRef", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Order Date", "SaleDate", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer Code binds CustomerReference. Purchase_DealerOrder binds the
                        ' same field under the header Dealer Ref.
                        .Add(mCommon.AddDataGridViewColumn("Customer Code", "CustomerReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer Name", "CustomerName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Order Status binds OrderStatus, the same field as the Status column in
                        ' Purchase_SupplierBackorder.
                        .Add(mCommon.AddDataGridViewColumn("Order Status", "OrderStatus", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 175, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' When shown, Sale Admin is added last. The branch then ends without
                        ' touching pnlInnerBottom.
                        If bIsSaleAdminInfoVisibleSetting Then

                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If


                    End With
                ' MultiSelect off limits row selection to one row, but the Select check box can
                ' still be ticked on any number of rows. The four key columns at the end are 1
                ' wide and get no context menu.
                Case CompanyDepartmentFunction.Sale_GradePending
                    ' This queue sets row headers off and single selection inside the With, as
                    ' Purchase_BackorderReturn does.
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = False
                        dgvDetails.MultiSelect = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()

                        ' The check box binds a field named Select and is aligned MiddleLeft,
                        ' while the other check box columns are centred.
                        .Add(mCommon.AddDataGridViewColumn("", "Select", 25, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Date binds SaleDate with a date-only pattern. Most other layouts show
                        ' SaleDate with a date and time.
                        .Add(mCommon.AddDataGridViewColumn("Date", "SaleDate", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("S/O Ref.", "SaleOrderRef", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "Site", 105, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sales Person", "SalesPerson", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Network binds a field spelled Netwrok. Data and code must use that
                        ' spelling for the column to fill.
                        .Add(mCommon.AddDataGridViewColumn("Network", "Netwrok", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' No of Proofs, Review Status, Quality and Comment bind NoOfProofs,
                        ' ProofReviewStatus, Quality and ProofComment, fields no other layout
                        ' uses.
                        .Add(mCommon.AddDataGridViewColumn("No of Proofs", "NoOfProofs", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Review Status", "ProofReviewStatus", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Quality", "Quality", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Comment", "ProofComment", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' The four hidden keys are each 1 wide and pass the False, -1, False flags
                        ' with Nothing for the menu. ConnectionID, CustomerID, SaleOrderID and
                        ' EmployeeID are all carried per row.
                        .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 1, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 1, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 1, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("EmployeeID", "EmployeeID", 1, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))

                        ' Sale Admin follows the four hidden keys. When shown, it is the last
                        ' column and the only visible one after them.
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                    End With

                ' This branch sets no selection options. PurchaseOrderID is hidden by name after
                ' the With, so the bSelect check box is the first visible column.
                Case CompanyDepartmentFunction.Purchase_Reject
                    With dgvDetails.Columns
                        .Clear()
                        ' The bSelect check box is column 0 with an empty header, 25 wide, with no
                        ' trailing flag. PurchaseOrderID follows as column 1.
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("PurchaseOrderID", "PurchaseOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Status", "Status", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Purchasing For", "Site", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        ' Allocated Sale Order(s) is a check box column used to display a flag.
                        ' Like the text columns, it passes True as the fifth argument, unlike the
                        ' bSelect column.
                        .Add(mCommon.AddDataGridViewColumn("Allocated Sale Order(s)", "bAllocatedSaleOrders", 75, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Reserved Employee and Reserve Comments bind ReservedEmployee and
                        ' ReserveComments, fields no other layout uses.
                        .Add(mCommon.AddDataGridViewColumn("Reserved Employee", "ReservedEmployee", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Reserve Comments", "ReserveComments", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    End With
                    dgvDetails.Columns("PurchaseOrderID").Visible = False
                    pnlInnerBottom.Visible = False

                ' This queue has no hidden key column. The two quantities are right-aligned but
                ' carry no number format.
                Case CompanyDepartmentFunction.Purchase_BackorderReturn              ' To add the columns in a grid for the Manager page
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = False
                        dgvDetails.MultiSelect = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1)) ' To select the checkbox
                        ' Return order Ref. binds a field spelled ReturnorderRef with a lower-case
                        ' o. Credit Note Ref. binds CreditNoteRef.
                        .Add(mCommon.AddDataGridViewColumn("Return order Ref.", "ReturnorderRef", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Credit Note Ref.", "CreditNoteRef", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Return Date shows the date without a time.
                        .Add(mCommon.AddDataGridViewColumn("Return Date", "ReturnDate", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer binds a field named Customer here. The lost-connection and
                        ' repair layouts bind the same field name under their own headers.
                        .Add(mCommon.AddDataGridViewColumn("Customer", "Customer", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Product", "Product", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Trackable Details binds TrackableDetails here. The four repair and loan
                        ' layouts bind TrackableInfo under the same header.
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableDetails", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Returned Qty", "ReturnedQty", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' The branch ends at End With, so pnlInnerBottom keeps whatever state the
                        ' previous queue left.
                        .Add(mCommon.AddDataGridViewColumn("Pending Reject Qty", "PendingRejectQty", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' Both backorder receive queues share this layout, which binds the customer to
                ' CustomerNameForManager and the reason to InternalNote.
                Case CompanyDepartmentFunction.Purchase_BackorderReceive,
                     CompanyDepartmentFunction.Purchase_BackorderReceiveAuthorization
                    With dgvDetails.Columns
                        ' Row headers on with single selection is the same combination the first
                        ' sale group uses.
                        dgvDetails.RowHeadersVisible = True
                        dgvDetails.MultiSelect = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        ' bSelect takes the trailing True here, as in the first sale group, and is
                        ' column 0.
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer/ Dealer binds CustomerNameForManager, the field
                        ' Sale_ReserveSaleOrder shows as a link column.
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerNameForManager", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Reason", "InternalNote", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' In these two backorder queues the Sale Order value column is always
                        ' added, and the GP pair depends only on access right 79. The
                        ' authorisation group and Sale_AwaitingActivation add all three only when
                        ' bWithSaleOrderValue is 1.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order value", "SaleAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        If mCommon.EmployeeAccessPermited(79, False) = True Then
                            .Add(mCommon.AddDataGridViewColumn("Minimum GP", "MinimumGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            ' With the access check passing, the layout ends with Reason, Sale
                            ' Order value, Minimum GP and GP, ten columns in all, none of them
                            ' hidden.
                            .Add(mCommon.AddDataGridViewColumn("GP", "AchievedGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                    End With
                    pnlInnerBottom.Visible = False

                ' This is the only queue that turns on both row headers and multi-select. The
                ' check box column comes first, and the Imported and Pending counts are
                ' right-aligned with no format.
                Case CompanyDepartmentFunction.Purchase_DealerOrder

                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = True
                        dgvDetails.MultiSelect = True
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        ' The check box uses the short overload and passes no format or trailing
                        ' flag.
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                        ' Dealer Ref. binds CustomerReference and Dealer Name binds
                        ' OrganisationName. Sale_NewRegistrations binds OrganisationName under the
                        ' header Dealer.
                        .Add(mCommon.AddDataGridViewColumn("Dealer Ref.", "CustomerReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Dealer Name", "OrganisationName", 210, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Imported binds ImportExport and Pending binds Pending. Both are 80 wide.
                        .Add(mCommon.AddDataGridViewColumn("Imported", "ImportExport", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Pending", "Pending", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Error Description binds a field named Error. The branch adds no hidden
                        ' key and leaves pnlInnerBottom untouched.
                        .Add(mCommon.AddDataGridViewColumn("Error Description", "Error", 160, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' This branch sets no selection options, so they are inherited from the previous
                ' queue. With bWithSaleOrderValue at 1, the grid can show three amounts: Sale
                ' Order Total, Despatched Total and Sale Order value.
                Case CompanyDepartmentFunction.Sale_AwaitingActivation
                    With dgvDetails.Columns
                        ' This Clear finds the collection already empty, so bSelect becomes column
                        ' 0.
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True)) ' To select the checkbox
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        'Customer/ Dealer
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 225, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Order Total binds TotalAmount and Despatched Total binds
                        ' TotalValue, both with "00.00". With £, 250 shows as £250.00 and 0.5 as
                        ' £00.50.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Total", "TotalAmount", 90, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Despatched Total", "TotalValue", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("PO Ref./Campaign Code", "POORCampaignCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        ' SaleOrderID is added before the value and GP block, so those columns
                        ' come after it in the add order.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' With bWithSaleOrderValue at 1 and the access check passing, the layout
                        ' runs bSelect, Sale Order Ref., Sale Date, Site, Channel, Customer/
                        ' Dealer, Sale Order Total, Despatched Total, PO Ref./Campaign Code,
                        ' Employee, Sale Admin if shown, the hidden SaleOrderID, Sale Order value,
                        ' Minimum GP and GP.
                        If bWithSaleOrderValue = 1 Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Order value", "SaleAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            If mCommon.EmployeeAccessPermited(79, False) = True Then
                                .Add(mCommon.AddDataGridViewColumn("Minimum GP", "MinimumGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                                .Add(mCommon.AddDataGridViewColumn("GP", "AchievedGP", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                            End If
                        End If

                    End With

                ' Goods-in has no check box column. DespatchID is column 0 and is hidden by name
                ' near the end, after the optional status column.
                Case CompanyDepartmentFunction.Sale_PendingGoodsIn
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatch Date", "DespatchDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerDealerName", 165, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' Customer Received Date passes False as the fifth argument, as Note and
                    ' Courier Tracking Number do below, while the surrounding display columns pass
                    ' True. It shows the date without a time.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer Received Date", "CustomerReceivedDate", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' When mdtCustomerDeliveryStatus is Nothing, the status column is left out
                    ' entirely. Note then follows Customer Received Date directly, and the column
                    ' positions after it shift by one.
                    If Not mdtCustomerDeliveryStatus Is Nothing Then
                        ' The two calls differ only in the fifth argument. It is True when
                        ' bAllowToUpdateCustomerDeliveryStatus is False, and False when it is
                        ' True. The choices come from the table's DefaultView, which is shared
                        ' with anything else using that view. A RowFilter or Sort set on it
                        ' elsewhere changes the list offered here too.
                        If Not bAllowToUpdateCustomerDeliveryStatus Then
                            ' For a combo box column, each cell shows Name and holds
                            ' CustomerDeliveryStatusID. A row value that matches no ID in the view
                            ' raises the grid's DataError event.
                            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer Delivery Status", "CustomerDeliveryStatusID", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ComboColumn, "", Nothing, mdtCustomerDeliveryStatus.DefaultView, "Name", "CustomerDeliveryStatusID", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        Else
                            ' This arm runs when bAllowToUpdateCustomerDeliveryStatus is True and
                            ' passes False as the fifth argument. Both arms give the column the
                            ' same header, field, width and position, so code reading it by index
                            ' sees the same layout either way.
                            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer Delivery Status", "CustomerDeliveryStatusID", 130, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, mdtCustomerDeliveryStatus.DefaultView, "Name", "CustomerDeliveryStatusID", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                    End If
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Note", "Note", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    ' Courier binds CourierName, as in the other despatch layouts.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The tracking field is spelled Couriertrackingnumber here, while
                    ' Sale_AwaitingDeliveryConfirmation binds CourierTrackingNumber. Keep each
                    ' spelling as written.
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Courier Tracking Number", "Couriertrackingnumber", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    ' The DespatchID hide comes after the optional status column. A failure while
                    ' building the combo column therefore skips both this hide and the panel step.
                    dgvDetails.Columns("DespatchID").Visible = False
                    pnlInnerBottom.Visible = False

                ' Two cells here are link columns: the customer name and Available To Spend.
                ' NoteImage is an image column with an empty header.
                Case CompanyDepartmentFunction.Sale_ReserveSaleOrder
                    ' Row headers on, single selection and a leading bSelect match the backorder
                    ' receive layouts. The two link columns and the note image set this queue
                    ' apart.
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = True
                        dgvDetails.MultiSelect = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer/ Dealer binds CustomerNameForManager as a link column, 200
                        ' wide.
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerNameForManager", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Available To Spend binds OutstandingAmount as a link cell but still
                        ' carries the currency format and right alignment. With £, 1500 shows as
                        ' £1500.00, with no thousands separator.
                        .Add(mCommon.AddDataGridViewColumn("Available To Spend", "OutstandingAmount", 70, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.LinkLabelColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Amount binds SaleAmount, the field other layouts head Sale Order value.
                        .Add(mCommon.AddDataGridViewColumn("Amount", "SaleAmount", 70, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "00.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' NoteImage is an image column, 40 wide with an empty header, placed right
                        ' after Amount.
                        .Add(mCommon.AddDataGridViewColumn("", "NoteImage", 40, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Account Manager", "AccountManager", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' SaleOrderID is the last column and is hidden through its trailing flags.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                    End With
                    pnlInnerBottom.Visible = False
                ' This queue lists call records rather than sale orders, keyed on the hidden
                ' CallID. None of its columns is given ContextMenuStrip1.
                Case CompanyDepartmentFunction.Sale_AccountsHold
                    With dgvDetails.Columns
                        dgvDetails.RowHeadersVisible = True
                        dgvDetails.MultiSelect = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                        .Clear()
                        ' Reference (Customer/Lead) binds Prospect and uses a third overload that
                        ' ends with a format string instead of a context menu. The format here is
                        ' empty.
                        .Add(mCommon.AddDataGridViewColumn("Reference (Customer/Lead)", "Prospect", 115, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                        .Add(mCommon.AddDataGridViewColumn("Prospect Name", "ProspectName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "PhoneNo", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                        ' Conversation Date and CallID are the two columns in this branch on the
                        ' long overload. That lets this one carry the date and time pattern while
                        ' passing Nothing for the menu.
                        .Add(mCommon.AddDataGridViewColumn("Conversation Date", "ConversationDate", 125, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("Call Result", "CallResult", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                        ' Called Employee binds CalledEmployee, 165 wide.
                        .Add(mCommon.AddDataGridViewColumn("Called Employee", "CalledEmployee", 165, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                        ' CallID is hidden through the trailing False, -1, False flags and is the
                        ' last column.
                        .Add(mCommon.AddDataGridViewColumn("CallID", "CallID", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    End With
                    pnlInnerBottom.Visible = False

                ' The pending and completed dealer return queues have the bSelect check box, but
                ' the rejected queue does not. A Columns("bSelect") lookup there gives Nothing.
                Case CompanyDepartmentFunction.Sale_DealerReturnAuthorizationPending, CompanyDepartmentFunction.Incomplete_Dealer_Returns, CompanyDepartmentFunction.Dealer_Return_Authorization_Pending
                    ' This Case covers three queue values. It sets no selection options, so they
                    ' stay as the previous queue left them.
                    With dgvDetails.Columns
                        .Clear()
                        ' bSelect is column 0 with an empty header and no trailing flag.
                        ' DealerReturnID follows it as column 1.
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("DealerReturnID", "DealerReturnID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Dealer", "Dealer", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        ' Authorization Issued Date and Request Submitted On both use the date and
                        ' 12-hour time pattern at 130 wide.
                        .Add(mCommon.AddDataGridViewColumn("Authorization Issued Date", "AuthorizationIssuedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Requested By binds RequestSubmittedBy, 155 wide.
                        .Add(mCommon.AddDataGridViewColumn("Requested By", "RequestSubmittedBy", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Request Submitted On", "RequestSubmittedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With
                    ' DealerReturnID is hidden after the With in all three dealer return queues,
                    ' so each hide depends on the key column having been added first.
                    dgvDetails.Columns("DealerReturnID").Visible = False
                    ' The panel hide follows the DealerReturnID hide, so it runs only if that
                    ' column was found.
                    pnlInnerBottom.Visible = False
                ' The completed queue repeats the pending layout and adds Completed Employee at
                ' the end.
                Case CompanyDepartmentFunction.Sale_DealerReturnAuthorizationCompleted
                    With dgvDetails.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("DealerReturnID", "DealerReturnID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Dealer", "Dealer", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Authorization Issued Date", "AuthorizationIssuedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Requested By", "RequestSubmittedBy", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Request Submitted On", "RequestSubmittedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Completed Employee binds a field named Employee. The rejected layout
                        ' binds the same field under Rejected Employee.
                        .Add(mCommon.AddDataGridViewColumn("Completed Employee", "Employee", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    End With
                    dgvDetails.Columns("DealerReturnID").Visible = False
                    pnlInnerBottom.Visible = False
                ' This layout matches the completed queue except that it has no check box column,
                ' and the Employee column is headed Rejected Employee.
                Case CompanyDepartmentFunction.Sale_DealerReturnAuthorizationRejected, CompanyDepartmentFunction.Rejected_Dealer_Returns, CompanyDepartmentFunction.Dealer_Return_Receive_Pending
                    ' The three queue values of this Case share a layout with no check box, so
                    ' DealerReturnID is column 0.
                    With dgvDetails.Columns
                        .Clear()

                        .Add(mCommon.AddDataGridViewColumn("DealerReturnID", "DealerReturnID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Dealer", "Dealer", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Authorization Issued Date", "AuthorizationIssuedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Requested By", "RequestSubmittedBy", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Request Submitted On", "RequestSubmittedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Rejected Employee binds Employee, the same field as Completed Employee,
                        ' for all three queue values of this Case.
                        .Add(mCommon.AddDataGridViewColumn("Rejected Employee", "Employee", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))

                    End With
                    ' With DealerReturnID hidden, Dealer is the first visible column.
                    dgvDetails.Columns("DealerReturnID").Visible = False
                    pnlInnerBottom.Visible = False
                ' The key here is ConnectionID, not a sale order ID, so each row stands for a
                ' connection. IsSelected is the check box column.
                Case CompanyDepartmentFunction.Sale_DealerOrder_Lost, CompanyDepartmentFunction.Suspended_Connections
                    ' Two queue values share this layout, and no selection options are set here.
                    With dgvDetails.Columns
                        .Clear()
                        ' IsSelected is 25 wide here, against 40 in the courier and repair
                        ' layouts.
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' ConnectionID is column 1 and is hidden by name after the With.
                        .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref", "SaleOrderRef", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        ' Customer Name binds Customer, and Date to be connected further on binds
                        ' ConnectionDate with the date and time pattern.
                        .Add(mCommon.AddDataGridViewColumn("Customer Name", "Customer", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Suspended Reason binds SuspendedReason, which no other layout uses.
                        .Add(mCommon.AddDataGridViewColumn("Suspended Reason", "SuspendedReason", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Date to be connected", "ConnectionDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sale Person", "SalePerson", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Credit Check Comment", "CreditCheckComment", 155, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ContextMenuStrip1))
                    End With
                    ' Once ConnectionID is hidden, the check box and Sale Order Ref are the first
                    ' visible columns.
                    dgvDetails.Columns("ConnectionID").Visible = False
                    pnlInnerBottom.Visible = False
                ' Sale_Tampered is a separate queue from Sale_Return_Tampered, which uses the sale
                ' authorisation layout. This one adds IMEI and SIM columns.
                Case CompanyDepartmentFunction.Sale_Tampered
                    ' The selection options are set before the With, giving no row headers and
                    ' multi-select, the same as the courier group.
                    dgvDetails.RowHeadersVisible = False ' For Row selection purpose
                    dgvDetails.MultiSelect = True ' For Row selection purpose
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    With dgvDetails.Columns
                        .Clear()
                        ' IsSelected is 40 wide and takes the trailing True, as in the courier
                        ' group.
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 85, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer/ Dealer", "CustomerName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' IMEI binds IMEINumber and SIM binds SIMNumber, each 200 wide.
                        .Add(mCommon.AddDataGridViewColumn("IMEI", "IMEINumber", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("SIM", "SIMNumber", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Request Status is the last visible column, and the three hidden keys
                        ' follow it.
                        .Add(mCommon.AddDataGridViewColumn("Request Status", "RequestStatus", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                        ' Unlike the courier group, no SaleOrderID or RequestedConnectionIDs
                        ' follows these keys. A lookup of either name in this queue finds no
                        ' column.
                        .Add(mCommon.AddDataGridViewColumn("Network Trasaction ID", "NetworkTrasactionID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("NetworkID", "NetworkID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))

                    End With
                    ' pnlInnerBottom is hidden after the With, so it stays as it was if any Add
                    ' above fails.
                    pnlInnerBottom.Visible = False

                ' The four repair and loan queues share this layout, with three hidden keys:
                ' RepairOrderID, RepairOrderItemID and ProductID. MultiSelect is off, but the
                ' IsSelected check box can be ticked on several rows. Change the four branches
                ' together unless a queue is meant to differ.
                Case CompanyDepartmentFunction.Sale_RepairDefectAwaitingAuth
                    ' Row headers off with single selection are set before the With.
                    dgvDetails.RowHeadersVisible = False ' For Row Selection purpose
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                    With dgvDetails.Columns
                        .Clear()
                        ' IsSelected is column 0, 40 wide, with the trailing True.
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        ' RepairOrderID and RepairOrderItemID sit at indexes 1 and 2 and are
                        ' hidden through their trailing flags. Date is the first visible column
                        ' after the check box.
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' Date binds a field named Date with the date and 12-hour time pattern.
                        .Add(mCommon.AddDataGridViewColumn("Date", "Date", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Repair Reference binds DefectReference, and Repair Description further
                        ' on binds DefectNote.
                        .Add(mCommon.AddDataGridViewColumn("Repair Reference", "DefectReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' ProductID is hidden between Repair Reference and Product Name, so those
                        ' two appear side by side on screen.
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer / Dealer has spaces around the slash and binds Customer. Phone
                        ' No binds Phone, and User binds User.
                        .Add(mCommon.AddDataGridViewColumn("Customer / Dealer", "Customer", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "Phone", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User", "User", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Description", "DefectNote", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Trackable Details binds TrackableInfo and is 250 wide. The branch ends
                        ' without touching pnlInnerBottom.
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableInfo", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' Sale_RepairPendingDespatch repeats the Sale_RepairDefectAwaitingAuth layout
                ' argument for argument.
                Case CompanyDepartmentFunction.Sale_RepairPendingDespatch
                    dgvDetails.RowHeadersVisible = False ' For Row Selection purpose
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                    With dgvDetails.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Date", "Date", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Reference", "DefectReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer / Dealer", "Customer", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "Phone", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User", "User", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Description", "DefectNote", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableInfo", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' Sale_LoanDespatchedToAgent repeats the repair layout and adds one column before
                ' Trackable Details.
                Case CompanyDepartmentFunction.Sale_LoanDespatchedToAgent
                    dgvDetails.RowHeadersVisible = False ' For Row Selection purpose
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                    With dgvDetails.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Date", "Date", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Reference", "DefectReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer / Dealer", "Customer", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "Phone", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User", "User", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Description", "DefectNote", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Only the loan-despatched queue adds Supplier / Location, placed before
                        ' Trackable Details.
                        .Add(mCommon.AddDataGridViewColumn("Supplier / Location", "Supplier", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Trackable Details is the thirteenth column here, one later than in the
                        ' other repair layouts.
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableInfo", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With


                ' Sale_LoanReturnGoodsInAwaiting builds the same twelve columns as
                ' Sale_RepairDefectAwaitingAuth.
                Case CompanyDepartmentFunction.Sale_LoanReturnGoodsInAwaiting
                    dgvDetails.RowHeadersVisible = False ' For Row Selection purpose
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                    With dgvDetails.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Date", "Date", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Reference", "DefectReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer / Dealer", "Customer", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "Phone", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User", "User", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Description", "DefectNote", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableInfo", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' Sale_LoanReturnPendingAuth keeps the repair layout's keys and column order but
                ' changes two columns.
                Case CompanyDepartmentFunction.Sale_LoanReturnPendingAuth
                    dgvDetails.RowHeadersVisible = False ' For Row Selection purpose
                    dgvDetails.MultiSelect = False
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose

                    With dgvDetails.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, True))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("Date", "Date", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Repair Reference", "DefectReference", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1, False, -1, False))
                        ' In this queue ProductName is headed Loan Item. Deposit Value takes the
                        ' place of Repair Description.
                        .Add(mCommon.AddDataGridViewColumn("Loan Item", "ProductName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Customer / Dealer", "Customer", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Phone No", "Phone", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("User", "User", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Deposit uses "##0.#0", so it always shows two decimals. With a symbol of
                        ' £, 25 shows as £25.00.
                        .Add(mCommon.AddDataGridViewColumn("Deposit Value", "Deposit", 120, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Trackable Details stays the last column at the same index as in the
                        ' repair layouts, because Deposit Value replaces Repair Description one
                        ' for one.
                        .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableInfo", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                    End With

                ' This queue lists customer records, keyed on the hidden CustomerID. Neither the
                ' check box nor that key column gets a context menu. The remaining columns use the
                ' shorter overloads, with only a format string.
                Case CompanyDepartmentFunction.Sale_ProofsRejected
                    ' No row headers and multi-select on are set before the With.
                    dgvDetails.RowHeadersVisible = False ' For Row selection purpose
                    dgvDetails.MultiSelect = True ' For Row selection purpose
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                    With dgvDetails.Columns
                        .Clear()
                        ' IsSelected passes Nothing for the context menu and takes the trailing
                        ' True.
                        .Add(mCommon.AddDataGridViewColumn("", "IsSelected", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True))
                        ' CustomerID is column 1 and is hidden through its trailing flags.
                        .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        ' Registered Date binds CreatedDate and uses the overload that ends with a
                        ' format string.
                        .Add(mCommon.AddDataGridViewColumn("Registered Date", "CreatedDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt"))
                        .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, ""))
                        .Add(mCommon.AddDataGridViewColumn("Main Contact", "NameOfContact", 140, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, ""))
                        ' Customer/Dealer, with no space after the slash, binds NameOfCompany.
                        ' Main Contact binds NameOfContact.
                        .Add(mCommon.AddDataGridViewColumn("Customer/Dealer", "NameOfCompany", 140, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, ""))
                        .Add(mCommon.AddDataGridViewColumn("Address", "Address", 170, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, ""))
                        ' Account Manager binds AccountManager, as in Sale_ReserveSaleOrder. The
                        ' branch leaves pnlInnerBottom as it was.
                        .Add(mCommon.AddDataGridViewColumn("Account Manager", "AccountManager", 140, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, ""))
                    End With

                ' This branch repeats the clear and the setup already done at the start of the
                ' method. Those repeats have no effect, since the grid is already empty.
                Case CompanyDepartmentFunction.Sale_CreditCheckDiscountCode
                    dgvDetails.Columns.Clear()
                    dgvDetails.AllowUserToAddRows = False
                    dgvDetails.AutoGenerateColumns = False
                    dgvDetails.EnableHeadersVisualStyles = False
                    dgvDetails.RowHeadersVisible = False
                    dgvDetails.MultiSelect = False
                    ' This is the only branch that sets RowTemplate.Height or AllowUserToAddRows.
                    ' RowTemplate affects only rows created after the change, so it has to be set
                    ' before the caller binds. Nothing in this method sets either back. Queues
                    ' shown through it after this one keep 30-pixel rows and no new-row line.
                    dgvDetails.RowTemplate.Height = 30
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' For Row selection purpose
                    With dgvDetails.Columns
                        .Clear()
                        ' Sales Reference binds SaleOrderRef and Sales Date binds SaleDate. These
                        ' headers say Sales where other layouts say Sale.
                        .Add(mCommon.AddDataGridViewColumn("Sales Reference", "SaleOrderRef", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Dashes in a .NET date format are printed as given. This queue therefore
                        ' always shows dashes, while the "/" formats in the other queues follow
                        ' the culture's separator.
                        .Add(mCommon.AddDataGridViewColumn("Sales Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer Name binds Customer, and Product Name binds ProductName at 230
                        ' wide.
                        .Add(mCommon.AddDataGridViewColumn("Customer Name", "Customer", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 230, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Trackable Number binds TrackableNumber, a different field from
                        ' TrackableDetails and TrackableInfo.
                        .Add(mCommon.AddDataGridViewColumn("Trackable Number", "TrackableNumber", 130, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Expiry Date uses the same dashed date and time pattern as Sales Date.
                        .Add(mCommon.AddDataGridViewColumn("Expiry Date", "ExpiryDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sales Person binds SalesPerson, Location binds Location and Site binds
                        ' Site.
                        .Add(mCommon.AddDataGridViewColumn("Sales Person", "SalesPerson", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Location", "Location", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Site", "Site", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' The row count is checked first, so a missing SystemSettingID=1071 row
                        ' just leaves the Fulfillment Site column out instead of throwing. An
                        ' existing row still goes through a late-bound Boolean conversion. A Value
                        ' that will not convert is caught by the Catch after the nine columns here
                        ' are already in place.
                        Dim mbsystemsettingFulfilmentSite As Boolean = (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1071").Length > 0)
                        If mbsystemsettingFulfilmentSite Then
                            ' The Value of the first matching row replaces the local through late
                            ' binding. A Value of False turns the True from the row check back to
                            ' False, and the column is then skipped.
                            mbsystemsettingFulfilmentSite = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1071")(0).Item("Value")
                        End If
                        If mbsystemsettingFulfilmentSite Then
                            ' When added, Fulfillment Site is the tenth and last column. The field
                            ' is spelled FulfillmentSite, with a double l.
                            .Add(mCommon.AddDataGridViewColumn("Fulfillment Site", "FulfillmentSite", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                    End With
                ' Sale_DealerInvoicePending and Sale_DealerBackOrderStatus build identical column
                ' sets, with InvoiceTypeID as the hidden key. Change both together unless one is
                ' meant to differ.
                Case CompanyDepartmentFunction.Sale_DealerInvoicePending
                    ' No row headers and multi-select are set before the With.
                    dgvDetails.RowHeadersVisible = False
                    dgvDetails.MultiSelect = True
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    With dgvDetails.Columns
                        .Clear()
                        ' dgvDetails.Columns is the same collection that .Add uses inside this
                        ' With, so the check box still goes in first.
                        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                        ' Invoice Reference is column 1, after the unlabelled check box.
                        .Add(mCommon.AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Invoice Date", "InvoiceDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Description", "Description", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Display Name binds DisplayName2.
                        .Add(mCommon.AddDataGridViewColumn("Display Name", "DisplayName2", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Status", "Status", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Sale Order Reference binds SaleOrderRef, 80 wide.
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' "#,#0.00" groups thousands with the culture's group separator and always
                        ' shows two decimals. With a symbol of £, 1234.5 shows as £1,234.50 and
                        ' 0.5 as £0.50.
                        .Add(mCommon.AddDataGridViewColumn("Invoice Total", "InvoiceTotal", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#,#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' When shown, Sale Admin follows Invoice Total and comes before Note.
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        ' Note binds Note, and the hidden InvoiceTypeID follows it as the last
                        ' column.
                        .Add(mCommon.AddDataGridViewColumn("Note", "Note", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' InvoiceTypeID passes Nothing for the menu along with the hiding flags.
                        .Add(mCommon.AddDataGridViewColumn("InvoiceTypeID", "InvoiceTypeID", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    End With
                ' Sale_DealerBackOrderStatus repeats the Sale_DealerInvoicePending block line for
                ' line.
                Case CompanyDepartmentFunction.Sale_DealerBackOrderStatus
                    dgvDetails.RowHeadersVisible = False
                    dgvDetails.MultiSelect = True
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    With dgvDetails.Columns
                        .Clear()
                        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Invoice Date", "InvoiceDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Description", "Description", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Display Name", "DisplayName2", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Status", "Status", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Invoice Total uses "#,#0.00". With £, 1234567.891 shows as £1,234,567.89
                        ' and 0 as £0.00.
                        .Add(mCommon.AddDataGridViewColumn("Invoice Total", "InvoiceTotal", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#,#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        If bIsSaleAdminInfoVisibleSetting Then
                            .Add(mCommon.AddDataGridViewColumn("Sale Admin", "AdminFullName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        End If
                        .Add(mCommon.AddDataGridViewColumn("Note", "Note", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("InvoiceTypeID", "InvoiceTypeID", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    End With
                ' The last four columns are hidden keys carried for each row: SaleOrderID,
                ' ChannelID, SaleOrderStatusID and FulfillmentSupplierOrderNo. The Error column is
                ' 500 wide to fit long processing messages.
                Case CompanyDepartmentFunction.Sale_UpcomingContact
                    ' No row headers and multi-select are set before the With.
                    dgvDetails.RowHeadersVisible = False
                    dgvDetails.MultiSelect = True
                    dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    With dgvDetails.Columns
                        .Clear()
                        ' The check box passes Nothing for the context menu.
                        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bActionSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        ' Only Sale Date, Customer, Supplier and Order Value pass
                        ' ContextMenuStrip1 in this layout. Every other column passes Nothing.
                        .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Customer binds CustomerName and is aligned MiddleLeft.
                        .Add(mCommon.AddDataGridViewColumn("Customer", "CustomerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Supplier", "Supplier", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        ' Fulfilment Supplier Order Status binds FulfillmentSupplierOrderStatus.
                        ' The header spells Fulfilment with one l and the field with two.
                        .Add(mCommon.AddDataGridViewColumn("Fulfilment Supplier Order Status", "FulfillmentSupplierOrderStatus", 180, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("PO Reference", "POReference", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        ' Order Value uses "#,#0.00". With £, 2500 shows as £2,500.00.
                        .Add(mCommon.AddDataGridViewColumn("Order Value", "OrderValue", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#,#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Channel binds ChannelName, and ChannelID travels hidden further on.
                        .Add(mCommon.AddDataGridViewColumn("Channel", "ChannelName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("Courier", "Courier", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("Sale Order Status", "SaleOrderStatus", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("Error", "FulfillmentOrderProcessError", 500, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing))
                        ' SaleOrderID is the first of the four hidden keys at the end of the
                        ' layout.
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("ChannelID", "ChannelID", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        .Add(mCommon.AddDataGridViewColumn("SaleOrderStatusID", "SaleOrderStatusID", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                        ' FulfillmentSupplierOrderNo is the last column.
                        .Add(mCommon.AddDataGridViewColumn("FulfillmentSupplierOrderNo", "FulfillmentSupplierOrderNo", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    End With
                ' This queue has no check box and no hidden key column. The Status header binds
                ' the field named Name.
                Case CompanyDepartmentFunction.Sale_NewRegistrations
                    ' MultiSelect is set before RowHeadersVisible here. The order makes no
                    ' difference, since both are set before any rows are bound.
                    With dgvDetails.Columns
                        dgvDetails.MultiSelect = True
                        dgvDetails.RowHeadersVisible = False
                        dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        .Clear()
                        ' Reference Number binds Reference and is 170 wide.
                        .Add(mCommon.AddDataGridViewColumn("Reference Number", "Reference", 170, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        .Add(mCommon.AddDataGridViewColumn("Dealer", "OrganisationName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' "yyy" prints the year with at least three digits, so a four-digit year
                        ' shows in full, the same as "yyyy". The other date fields in this queue
                        ' pass an empty format string. The dealer return queues give the same
                        ' Authorization Issued Date and Request Submitted On fields a date and
                        ' time format.
                        .Add(mCommon.AddDataGridViewColumn("Authorisation Issued Date", "AuthorizationIssuedDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' The last four columns are aligned TopLeft, unlike the MiddleLeft of the
                        ' first two.
                        .Add(mCommon.AddDataGridViewColumn("Requested By", "RequestSubmittedBy", 275, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Request Submitted On passes an empty format string.
                        .Add(mCommon.AddDataGridViewColumn("Request Submitted On", "RequestSubmittedDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))
                        ' Status binds a field named Name, 100 wide.
                        .Add(mCommon.AddDataGridViewColumn("Status", "Name", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, ContextMenuStrip1))

                    End With
                ' Only auto-generation is switched on here. No selection option, panel or
                ' activation-date control is changed.
                Case Else
                    ' A queue with no layout here shows the columns its list brings.
                    dgvDetails.AutoGenerateColumns = True
            End Select

        Catch ex As Exception
            ' Every failure after the Try opens ends here. One example is a Columns("...") lookup
            ' that finds no column of that name: the indexer gives Nothing and setting Visible on
            ' it throws. The grid keeps only the columns added before the failure. The exception
            ' is not rethrown, so the caller carries on as if the layout were complete.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
#End Region

#End Region

End Class
