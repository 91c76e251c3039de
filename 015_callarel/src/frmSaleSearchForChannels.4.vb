' Option Compare Text makes every string "=" in this file case-insensitive, so FormLoaded matches
' "FRMSALE" against a form named "frmSale". The routines shape a sale-order search screen for the
' current channel. CreateGridColumnStyle rebuilds the dgvDetails columns. It uses the owning
' form's type and the chosen values of the channel and sale-type combos to decide whether a
' checkbox column and multi-selection are offered, and uses miSaleChannelID and the mode flags to
' choose headers. SetScreenForChannel relabels and moves the search fields for that same channel
' value. The other two functions check channel permission through the web service and look for an
' open form by name along the owner chain.
Option Compare Text

Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports System.Web.HttpUtility

Partial Public Class frmSaleSearchForChannels
    Inherits frmBase

    ''sets grid view properties for current screen
    Private Function CreateGridColumnStyle()
        ' Any exception is shown in a message box and not rethrown, so a failure partway leaves
        ' whatever columns were already added.
        Try
            ' Clearing first lets the method be called again after the channel or combos change,
            ' rebuilding the grid instead of appending duplicate columns.
            dgvDetails.Columns.Clear()
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = False
            ' The select-all and select-none links start hidden. Only the branches that add the
            ' checkbox column show them again, so the links appear exactly when that column
            ' exists.
            lnkSelectAll.Visible = False
            lnkSelectNone.Visible = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            With dgvDetails.Columns
                ' Only these owner types get the channel-dependent multi-select rules. Any other
                ' owner falls to the Else below, where only a purchase-order owner gets
                ' checkboxes.
                If TypeOf Me.SalestarOwner Is frmMain Or TypeOf SalestarOwner Is frmSaleBase Or TypeOf SalestarOwner Is frmSale Or TypeOf SalestarOwner Is frmConsumerReturn Or TypeOf SalestarOwner Is frmCustomer Or TypeOf SalestarOwner Is frmCustomerB2B Or TypeOf SalestarOwner Is frmRetailNew Then
                    ' In VB, "Not a = b" parses as "Not (a = b)", so each test means "selected
                    ' value is not NotDefined". The sale and retail owners always qualify here.
                    ' Other owners qualify only when both the basic channel and the customer
                    ' sale-type combos are visible and set.
                    If (TypeOf Me.SalestarOwner Is frmSaleBase Or TypeOf SalestarOwner Is frmSale Or TypeOf SalestarOwner Is frmRetailNew) Or ((cboBasicChannel.Visible And Not cboBasicChannel.SelectedValue = SaleOrderChannel.NotDefined) And (cboCusSaleType.Visible And Not cboCusSaleType.SelectedValue = SaleOrderChannel.NotDefined)) Then
                        ' The checkbox column is added first, so it sits at index 0 with width 20.
                        ' Every multi-select branch adds this same column, sets bAllowMulSelect
                        ' and shows both links.
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf cboCusChannel.Visible And Not cboCusChannel.SelectedValue = SaleOrderChannel.NotDefined And Not cboCusSaleType.SelectedValue = SaleOrderChannel.NotDefined Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf (TypeOf SalestarOwner Is frmMain And Not cboCusChannel.SelectedValue = SaleOrderChannel.NotDefined) And (pnlBasicSearch.Visible And Not cboBasicChannel.SelectedValue = SaleOrderChannel.NotDefined) And (pnlCustomer.Visible And Not cboCusSaleType.SelectedValue = SaleOrderChannel.NotDefined) Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmConsumerReturn And cboBasicChannel.Visible And Not cboBasicChannel.SelectedValue = SaleOrderChannel.NotDefined Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmSale Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmRetailNew Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmCustomer And cboCusSaleType.Visible And Not cboCusSaleType.SelectedValue = SaleOrderChannel.NotDefined Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmCustomerB2B And cboCusSaleType.Visible And (Not cboCusSaleType.SelectedValue = SaleOrderChannel.NotDefined And Not cboCusChannel.SelectedValue = SaleOrderChannel.NotDefined) Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    ElseIf TypeOf SalestarOwner Is frmMain And ((Not cmbSaleordertype.SelectedValue = SaleOrderChannel.NotDefined And cmbSaleordertype.Visible) And (Not cboCusChannel.SelectedValue = SaleOrderChannel.NotDefined And cboBasicChannel.Visible)) Then
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    Else
                        ' No checkbox column is added, and the links stay hidden from the reset
                        ' above, so the grid keeps single full-row selection.
                        bAllowMulSelect = False
                    End If
                Else
                    ''for multiselct gridview
                    If TypeOf SalestarOwner Is frmGlobalPurchaseOrder Then
                        ' A purchase-order owner always gets multi-select, whatever the combos
                        ' hold.
                        .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        bAllowMulSelect = True
                        lnkSelectAll.Visible = True
                        lnkSelectNone.Visible = True
                    Else
                        bAllowMulSelect = False
                    End If
                End If
                ' The columns from here on are added in every mode. AutoGenerateColumns was set
                ' False, so only these columns show, whatever fields the bound data carries.
                .Add(AddDataGridViewColumn("Order Reference", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format gives day, abbreviated month name and four-digit year, then a 12-hour
                ' time with an AM/PM marker.
                .Add(AddDataGridViewColumn("Order Date", "SaleDate", 110, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' Headers follow the channel. Distribution says "Dealer", and call-centre,
                ' external call-centre, B2B and Internet say "Customer". Every other value,
                ' including NotDefined, uses the combined "Customer/Dealer" wording.
                If miSaleChannelID = SaleOrderChannel.Distribution Then
                    .Add(AddDataGridViewColumn("Dealer Code", "CustomerReference", 125, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Dealer Name", "CustomerName", 175, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Dealer Order Ref.", "CustomerSaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ElseIf miSaleChannelID = SaleOrderChannel.CallCentre Or miSaleChannelID = SaleOrderChannel.ExternalCallCentre Or miSaleChannelID = SaleOrderChannel.B2B Or miSaleChannelID = SaleOrderChannel.Internet Then
                    .Add(AddDataGridViewColumn("Customer Code", "CustomerReference", 125, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Customer Name", "CustomerName", 175, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' Of the customer channels, only B2B and Internet get the customer order
                    ' reference column.
                    If miSaleChannelID = SaleOrderChannel.B2B Or miSaleChannelID = SaleOrderChannel.Internet Then .Add(AddDataGridViewColumn("Customer Order Ref.", "CustomerSaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Else
                    .Add(AddDataGridViewColumn("Customer/Dealer Code", "CustomerReference", 125, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Customer/Dealer Name", "CustomerName", 175, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    If miSaleChannelID = SaleOrderChannel.B2B Then .Add(AddDataGridViewColumn("Customer Order Ref.", "CustomerSaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                ' The status column comes after the channel-specific columns, so its position
                ' shifts with how many of those were added.
                .Add(AddDataGridViewColumn("Order Status", "OrderStatus", 130, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' Channel and order type columns appear only in the customer or common search
                ' modes, where the results can span several channels.
                If mbForCustomer Or mbForCommonSaleSearch Then
                    .Add(AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Order Type", "SaleOrderTypeName", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                .Add(AddDataGridViewColumn("Employee", "UserName", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' AndAlso means the owner type is examined only on a virtual site. The supplier
                ' response column shows only for distribution, sale and retail owners.
                If bVirtualSite AndAlso (TypeOf Me.SalestarOwner Is frmSaleDistribution Or TypeOf Me.SalestarOwner Is frmSale Or TypeOf SalestarOwner Is frmRetailNew) Then
                    .Add(AddDataGridViewColumn("Supplier Response", "SupplierResponse", 130, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                ' The currency symbol is prefixed to the "#0.00" pattern. With a symbol of "$",
                ' 1234.5 shows as "$1234.50", with no thousands separator. The value is
                ' right-aligned at the top of the cell.
                .Add(AddDataGridViewColumn("Sale Total", "SaleAmount", 75, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''Changes labels on screen according to channel
    Private Sub SetScreenForChannel()
        Try
            ' Channels without a Case here, such as Distribution, CallCentre, B2B and Internet,
            ' keep the labels and layout set in the designer.
            Select Case miSaleChannelID
                Case SaleOrderChannel.Agent, SaleOrderChannel.Agency, SaleOrderChannel.ExternalCallCentre
                    lblPostCode.Text = "Customer Post Code:"
                    lblCustomerName.Text = "Customer Name:"
                    lblCustomerRef.Visible = False
                    txtCustomerOrderRef.Visible = False
                    lblDealerCode.Visible = False
                    txtDealerCode.Visible = False
                    ' The fields shift up one slot into the space left by the hidden customer
                    ' order reference: mobile number into the sale-ref slot, sale ref into the
                    ' invoice slot, invoice into the customer-ref slot. Each line reads a Top
                    ' value before a later line overwrites it, so this order matters. Running this
                    ' Case twice would shift the fields again.
                    lblMobileNo.Top = lblSale.Top
                    lblMobileNo.Left = lblSale.Left
                    txtMobileNumber.Top = txtSaleRef.Top
                    txtMobileNumber.Left = txtSaleRef.Left
                    lblSale.Top = lblInvoice.Top
                    txtSaleRef.Top = txtInvoiceRef.Top
                    lblInvoice.Top = lblCustomerRef.Top
                    txtInvoiceRef.Top = txtCustomerOrderRef.Top
                ' Only the mobile number field is hidden for the window channel, and nothing is
                ' moved to fill its place.
                Case SaleOrderChannel.Window
                    lblMobileNo.Visible = False
                    txtMobileNumber.Visible = False
                Case SaleOrderChannel.Retail, SaleOrderChannel.Telesales
                    lblDealerCode.Visible = False
                    txtDealerCode.Visible = False
                    lblPostCode.Text = "Customer Post Code:"
                    lblCustomerRef.Text = "Customer Order Ref."
                    lblCustomerName.Text = "Customer Name:"
                ' With no channel chosen, the labels use the same combined wording as the grid's
                ' fallback headers.
                Case SaleOrderChannel.NotDefined
                    lblDealerCode.Visible = False
                    txtDealerCode.Visible = False
                    lblPostCode.Text = "Customer/Dealer Post Code:"
                    lblCustomerRef.Text = "Customer/Dealer Order Ref."
                    lblCustomerName.Text = "Customer/Dealer Name:"
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the service reports at least one active row for this site, channel
    ''' and dealer. Any other outcome, including an exception, returns False.
    ''' </summary>
    Private Function CheckChannelSitePermission(ByVal ChannelID As Integer) As Boolean
        Try
            Dim dsResult As DataSet
            ' The call is keyed by the logged-in site, the requested channel and the session's
            ' dealer code.
            dsResult = Calritro.View.Common.Common.oWS.SiteChannelList(cSession.LogedInSiteID, ChannelID, cSession.DealerCode)
            If dsResult Is Nothing Then Return False
            ' A dataset with no tables makes Tables(0) throw rather than return Nothing. The Catch
            ' then shows the message and returns False.
            If dsResult.Tables(0) Is Nothing Then Return False
            ' The Select filter keeps rows whose bActive column is True, so inactive channel rows
            ' do not grant permission.
            If dsResult.Tables(0).Select("bActive = True").Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks for an open form with the given name among the forms owned by this form and by up to
    ''' three levels of SalestarOwner above it. It stops at the first match.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Try
            For Each frm As Form In Me.OwnedForms
                If FormName = frm.Name Then
                    Return True
                End If
            Next
            For Each frm As Form In Me.SalestarOwner.OwnedForms
                If FormName = frm.Name Then
                    Return True
                End If
            Next
            ' Each owner is cast to frmBase to reach its SalestarOwner. An owner of another type
            ' throws InvalidCastException, which the Catch turns into False.
            If CType(Me.SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frm As Form In CType(Me.SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frm.Name Then
                        Return True
                    End If
                Next
            End If
            ' If the level-two owner is Nothing, this line throws NullReferenceException, and the
            ' Catch also turns that into False.
            If CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frm As Form In CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frm.Name Then
                        Return True
                    End If
                Next
            End If
            Return False ''return value if form is not present in owning forms
        Catch ex As Exception
            ' Errors are swallowed without a message, so callers cannot tell a failure from "form
            ' not open".
            Return False
        End Try
    End Function
End Class
