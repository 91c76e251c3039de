' Loads and binds the lookup data for the purchase order form, decides which toolbar actions each
' order status type offers, and validates and saves the order. PopulateLookups(True) builds
' dsLookups from the session cache or the web service, fills lstPOStatusType and sets the
' authorisation amount and delivery VAT rate. SetOrderStatusType and EnableStatusTypeButtons look
' up status types by name in lstPOStatusType, so the initial load must run before either is
' called. SetOrderStatusType filters the status combo and then rebuilds the toolbar through
' EnableStatusTypeButtons. Save runs ValidateInputs and then pushes the form values into the order
' data before persisting it. Option Compare Text makes the VB string comparison operators in this
' file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmPurchaseOrder
    Inherits callarel.ReportPageBase

#Region " Variable declaration"

#End Region

#Region "Public functions"


#Region "Populate Lookups"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets Lookups from server and merges it into existing dataset.
    ''' These are lookups that will be obtained from server
    ''' tblUserRight, tbSystemSetting, data of key = 4:
    ''' tblSite
    ''' tblSupplier
    ''' tblEmployee
    ''' tblChannel
    ''' PurchaseOrderStatusType
    ''' PurchaseOrderStatus
    ''' tblAddress
    ''' ProductCategory
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Function PopulateLookups(ByVal blInitial As Boolean) As Boolean
        ' Starts as False and is set True only once employee data merges without error. A call
        ' with blInitial False never sets it, so that path always returns False.
        Dim ManageEmployeesAccepted As Boolean
        Try

            ' The initial call rebuilds dsLookups from scratch. Later calls reload only the
            ' PurchaseOrderStatus rows, but both paths rebind the issuing-site and invoice-address
            ' combos below.
            If blInitial = True Then
                dsLookups = New DataSet
                'Get rights
                Dim blRetValue As Boolean = False
                blPOAuthorisationAllowed = CheckUserRight(1029, blRetValue, False) 'NOT USED IN RETAIL


                ' With cached session settings, only the rows for keys 4 and 16 are copied. Clone
                ' gives an empty table with the same schema, and ImportRow fills it, so the merge
                ' adds a tblSystemSetting table holding just those rows. Without a cache, each key
                ' is fetched from the service separately.
                If Not cSession.SystemSettings Is Nothing Then

                    Dim dsSystemSettingTemp As DataSet
                    dsSystemSettingTemp = cSession.SystemSettings

                    Dim drSysArray() As DataRow = dsSystemSettingTemp.Tables("tblSystemSetting").Select("SystemSettingID IN (4,16)")
                    Dim dtSystemSettingTemp As DataTable = dsSystemSettingTemp.Tables("tblSystemSetting").Clone
                    For Each sr As DataRow In drSysArray
                        dtSystemSettingTemp.ImportRow(sr)
                    Next
                    dsLookups.Merge(dtSystemSettingTemp)
                Else
                    'Get system settings lookup data
                    'for POAuthorisationAmount - key  = 4
                    dsLookups.Merge(oWS.SystemSettingList(4, cSession.DealerCode))
                    'for Deliveryvatrate - key = 16
                    dsLookups.Merge(oWS.SystemSettingList(16, cSession.DealerCode))
                End If

                'Get sites
                dsLookups.Merge(oWS.ActiveSiteList(0, cSession.DealerCode))
                'get suppliers
                If (cSession.SupplierList IsNot Nothing) Then
                    ' Suppliers, and employees below, come from the session copy when one exists,
                    ' and from the service otherwise.
                    dsLookups.Merge(cSession.SupplierList)
                Else
                    dsLookups.Merge(oWS.SupplierList(-1, cSession.DealerCode))
                End If


                Dim oAuth As New ws.cSalestarAuthentication
                ' A SOAP failure while loading employees shows a message for the two known texts
                ' and returns False at once. The status types, addresses, channels and combos
                ' further down then stay unloaded. Any other exception goes on to the outer Catch,
                ' which shows its message and also returns False.
                Try
                    If (cSession.EmployeeData IsNot Nothing) Then
                        dsLookups.Merge(cSession.EmployeeData)
                    Else
                        dsLookups.Merge(oWS.EmployeeList(cSession.DealerCode))
                    End If
                    ManageEmployeesAccepted = True

                Catch ex As System.Web.Services.Protocols.SoapException
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ManageEmployeesAccepted = False
                    Return ManageEmployeesAccepted

                Catch ex As Exception
                    Throw ex
                End Try

                'add POStatusTYpe
                dsLookups.Merge(oWS.PurchaseOrderStatusTypeList(cSession.DealerCode))
                'Get POSTatus data, for country, for PoStatusTypeID = 0
                'POStatus
                dsLookups.Merge(oWS.PurchaseOrderStatusByCountryForTypeSelect(iCountryID, 0, cSession.DealerCode))
                'get addresses
                dsLookups.Merge(oWS.AddressByObjectTypeList(4, 0, cSession.DealerCode))
                'get product category information
                dsLookups.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))

                'Channels
                dsLookups.Merge(cSession.ChannelList)
                'Suppliers
                vwSupplier = dsLookups.Tables("tblSupplier").Copy.DefaultView

                'Poststatustype lookup
                With lstPOStatusType
                    ' lstPOStatusType maps each description to its type ID, with "None" mapped to
                    ' 0. Later code looks types up by names such as "Created" and "Sent", so those
                    ' descriptions must come back from the service.
                    .Clear()
                    .Add("None", 0)
                End With
                For Each r As DataRow In dsLookups.Tables("PurchaseOrderStatusType").Rows
                    lstPOStatusType.Add(r("Description").ToString, CType(r("OrderStatusTypeID"), Integer))
                Next
                ' For each site whose busesitedetailsonPO is empty or False, the company trading
                ' name is prefixed to that site's address. For example, "1 High St" becomes
                ' "TradingName,1 High St". Every site's AddressID must match a row in tblAddress,
                ' or the (0) index throws. This runs only on the initial load, so the prefix is
                ' added once.
                For Each r As DataRow In dsLookups.Tables("tblSite").Rows
                    Dim readbuseData As Boolean =
                    IIf(IsNullOrEmpty(dsLookups.Tables("tblSite").Select("siteid=" & r("SiteID"))(0)("busesitedetailsonPO")),
                        False,
                        dsLookups.Tables("tblSite").Select("siteid=" & r("SiteID"))(0)("busesitedetailsonPO"))
                    If Not readbuseData Then
                        dsLookups.Tables("tblAddress").Select("AddressID=" & r("AddressID"))(0)("FullAddress") = cSession.CompanyData.Tables(0).Rows(0)("TradingName") + "," + dsLookups.Tables("tblAddress").Select("AddressID=" & r("AddressID"))(0)("FullAddress")

                    End If
                Next


                'receiving Site
                With cmbReceivingSite
                    ' Sorting the table's DefaultView also sorts anything else bound to that same
                    ' view.
                    dsLookups.Tables("tblSite").DefaultView.Sort = "Name"
                    .DataSource = dsLookups.Tables("tblSite").DefaultView
                    .ValueMember = "SiteID"
                    .DisplayMember = "Name"
                End With
                'add address
                Dim colSA As New DataColumn("ShortAddress", Type.GetType("System.String"))
                ' The computed ShortAddress column cuts addresses longer than 30 characters to
                ' their first 30 and adds "...". A 42-character address shows 30 characters plus
                ' "...", and a 30-character address shows whole. Adding it after the prefix loop
                ' means the short form includes the trading name.
                colSA.Expression = "IIF( LEN(FullAddress)>30, SUBSTRING(FullAddress, 1, 30) + '...', FullAddress)"
                dsLookups.Tables("tblAddress").Columns.Add(colSA)

                'data view for delivery addresses
                vwAddressDelivery = dsLookups.Tables("tblAddress").DefaultView


                ' vwSupplier views a copy of tblSupplier, so its filter leaves dsLookups
                ' untouched. An existing order (ID above 0) lists every supplier, so a saved
                ' supplier that is now inactive can still be shown. A new order lists only active
                ' suppliers.
                If iPurchaseOrderID > 0 Then
                    vwSupplier.RowFilter = ""
                Else
                    vwSupplier.RowFilter = "bIsActive=" & True
                End If


                With Me.cmbSupplier
                    ' The combo's DataSource is cleared before Items.Clear, because WinForms will
                    ' not let Items be changed while the combo is data-bound.
                    .DataSource = Nothing
                    .Items.Clear()
                    .DataSource = vwSupplier
                    .ValueMember = "SupplierID"
                    .DisplayMember = "Name"
                End With

                ' The channel table is replaced by a new table holding only the active rows.
                ' ToTable copies the filtered view under the same table name, so later code and
                ' the checked list see only active channels. Each channel starts out checked.
                dsLookups.Tables("tblChannel").DefaultView.RowFilter = "bActive = 1"
                Dim DT As DataTable = dsLookups.Tables("tblChannel").DefaultView.ToTable
                dsLookups.Tables.Remove(dsLookups.Tables("tblChannel"))
                dsLookups.Tables.Add(DT)
                dsLookups.Tables("tblChannel").AcceptChanges()
                chklbChannels.Items.Clear()

                For Each r As DataRow In dsLookups.Tables("tblChannel").Rows
                    chklbChannels.Items.Add(r.Item("Name"), True)
                Next

                ' The authorisation threshold comes from setting 4 and falls back to 0 when that
                ' row or its value is missing. Setting 16 below gives the delivery VAT rate in the
                ' same way.
                Dim aTemp() As DataRow = dsLookups.Tables("tblSystemSetting").Select("SystemSettingID = 4")
                If aTemp.Length > 0 AndAlso Not IsDBNull(aTemp(0)("Value")) Then
                    decPOAuthorisationAmount = CType(aTemp(0)("Value"), Decimal)
                Else
                    decPOAuthorisationAmount = 0D
                End If

                aTemp = dsLookups.Tables("tblSystemSetting").Select("SystemSettingID = 16")
                If aTemp.Length > 0 AndAlso Not IsDBNull(aTemp(0)("Value")) Then
                    decDeliveryVATRate = CType(aTemp(0)("Value"), Decimal)
                Else
                    decDeliveryVATRate = 0D
                End If
            Else
                ' On a refresh, the status rows are cleared first so the merge does not leave
                ' stale statuses behind. When outPurchaseOrderLoadObeject holds data, the element
                ' at index 2 is decompressed into a DataSet and merged. Otherwise the statuses are
                ' fetched from the service again.
                dsLookups.Tables("PurchaseOrderStatus").Clear()
                Dim iBytes As Integer
                If Not (outPurchaseOrderLoadObeject Is Nothing OrElse outPurchaseOrderLoadObeject.Length <= 1) Then
                    dsLookups.Merge(DecompressDataSet(CType(Me.outPurchaseOrderLoadObeject(2), Byte()), iBytes))

                Else
                    dsLookups.Merge(oWS.PurchaseOrderStatusByCountryForTypeSelect(iCountryID, 0, cSession.DealerCode))
                End If
            End If


            ' The issuing-site combo uses a copy of tblSite, so its "All" row (SiteID 0) and its
            ' country filter do not reach the receiving-site combo. The "All" row leaves CountryID
            ' unset, so it passes the IS NULL part of the filter.
            Dim dtSite As DataTable = dsLookups.Tables("tblSite").Copy


            'Adding All option in the SITE Drop down ...
            Dim drSite As DataRow = dtSite.NewRow
            drSite("SiteID") = 0
            drSite("Name") = "All"
            dtSite.Rows.InsertAt(drSite, 0)

            'issueing Site

            dtSite.DefaultView.RowFilter = "CountryID = " & iCountryID.ToString & " OR CountryID IS NULL"

            With cmbIssuingSite
                dtSite.DefaultView.Sort = "Name"
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtSite.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With


            ' Invoice addresses come from a copy filtered to the current country, and that copy
            ' carries the ShortAddress column. Delivery addresses use vwAddressDelivery on the
            ' unfiltered table.
            Dim dtAddress As DataTable = dsLookups.Tables("tblAddress").Copy

            'add address
            dtAddress.DefaultView.RowFilter = "CountryID = " & iCountryID.ToString

            With cmbAddressInvoice
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtAddress.DefaultView
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return ManageEmployeesAccepted
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets an employee's full name from the employee ID
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String

        Dim aTemp() As DataRow
        ' Reads from tblEmployee, which only the initial PopulateLookups call loads. An ID with no
        ' matching row returns an empty string.
        aTemp = dsLookups.Tables("tblEmployee").Select("EmployeeID = " & EmployeeID)

        If aTemp.Length > 0 Then
            With aTemp(0)
                ' Each null name part is skipped. FirstName "Ann" with a null LastName gives "Ann
                ' ", and a null FirstName with LastName "Lee" gives "Lee".
                Return IIf(IsDBNull(.Item("FirstName")), "", .Item("FirstName") & " ") _
                     & IIf(IsDBNull(.Item("LastName")), "", .Item("LastName"))
            End With
        End If

        Return ""
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <param name="POStatusType">_PURCHASEORDERSTATUSTYPE denoting what type of status is required.</param>
    ''' <returns>successfully filtered or not</returns>
    ''' -----------------------------------------------------------------------------
    Private Function SetOrderStatusType(ByVal POStatusType As Integer) As Boolean
        Dim _IsValid As Boolean

        ' The first matching Case wins. Each listed type goes on to bind the status combo and
        ' returns True, whatever _IsValid is set to. An ID that matches no listed type returns
        ' False and leaves the combo and toolbar unchanged.
        Select Case POStatusType
            Case lstPOStatusType("Created"), lstPOStatusType("Modified")
                _IsValid = True
            Case lstPOStatusType("Pending Authorisation"), lstPOStatusType("Authorised")
                _IsValid = True
            Case lstPOStatusType("Sent"), lstPOStatusType("Response Received")
                _IsValid = True
            Case lstPOStatusType("Finalised"), lstPOStatusType("Partially Received"), lstPOStatusType("Fully Received")
                _IsValid = False
            Case lstPOStatusType("Closed")
                _IsValid = False
            Case lstPOStatusType("Cancelled")
                _IsValid = False
            Case Else
                Return False
        End Select


        'populate order status ComboBox
        Dim dtPOstatus As DataTable = dsLookups.Tables("PurchaseOrderStatus").Copy
        ' The status combo is bound to a filtered copy, so it lists only the statuses of the given
        ' type and dsLookups keeps every status.
        dtPOstatus.DefaultView.RowFilter = "OrderStatusTypeID=" + POStatusType.ToString

        With Me.cmbStatus
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = dtPOstatus.DefaultView
            .ValueMember = "PurchaseOrderStatusID"
            .DisplayMember = "Description"
        End With

        EnableStatusTypeButtons(POStatusType)

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Rebuilds the action drop-down from scratch each time. Items are added only while
    ''' blCurrentCompletionStatus is True. Each Insert(0, …) puts its item first, so the item
    ''' inserted last becomes the button's default action.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal POStatusType As Integer)
        Try
            Dim blEnable As Boolean = False
            Dim strCommandName As String = ""
            Dim StrCommandText As String = ""
            'Toolbar
            tsActions.Visible = True
            tssbAction.Visible = True
            tssbAction.DropDownItems.Clear()

            '-------------------------------------
            'Check if PO has Total Amount 

            Dim decPOTotalPrice As Decimal = 0

            ' decPOTotalPrice holds the saved order total, or 0 when dsMain has no PurchaseOrder
            ' row.
            If dsMain.Tables("PurchaseOrder").Rows.Count > 0 _
            AndAlso IsNothing(Me.dsMain.Tables("PurchaseOrder").Rows(0).Item("TotalAmount")) = False Then

                decPOTotalPrice = CType(dsMain.Tables("PurchaseOrder").Rows(0).Item("TotalAmount"), Decimal)
            End If
            '-------------------------------------

            Select Case blCurrentCompletionStatus
                Case True

                    Dim orderStatus = POStatusType

                    'If the status of the PO is not marked completed then the cancel option should be available
                    Select Case orderStatus

                        Case lstPOStatusType("Created"), lstPOStatusType("Modified")

                            tssbAction.DropDownItems.Insert(0, tsmiCancel)

                            ' Authorise replaces Send only when POTotal is above the threshold and
                            ' differs from the saved total. With a threshold of 1000, a POTotal of
                            ' 1500 and a saved total of 1200, the menu reads Authorise, Cancel. If
                            ' the saved total is also 1500, it reads Send, Cancel.
                            If POTotal > decPOAuthorisationAmount AndAlso POTotal <> decPOTotalPrice Then
                                tssbAction.DropDownItems.Insert(0, tsmiAuthorize)
                            Else
                                tssbAction.DropDownItems.Insert(0, tsmiSend)
                            End If

                        ' The resulting order is Authorise, Reject, Cancel, because Reject is
                        ' inserted at index 1 after Authorise takes index 0.
                        Case lstPOStatusType("Pending Authorisation")
                            tssbAction.DropDownItems.Insert(0, tsmiCancel)
                            tssbAction.DropDownItems.Insert(0, tsmiAuthorize)
                            tssbAction.DropDownItems.Insert(1, Me.tsmiReject)

                        Case lstPOStatusType("Authorised")
                            tssbAction.DropDownItems.Insert(0, tsmiCancel)
                            tssbAction.DropDownItems.Insert(0, tsmiSend)
                        ' Responded is added only when no supplier is selected or the selected
                        ' supplier is not PO-integrated. Send is prepended last, giving Send,
                        ' Responded, Cancel or Send, Cancel.
                        Case lstPOStatusType("Sent")
                            tssbAction.DropDownItems.Insert(0, tsmiCancel)

                            'If cmbSupplier.SelectedItem is nothing thn it means the form is loading

                            If Not cmbSupplier.SelectedItem Is Nothing AndAlso CType(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier"), Boolean) Then
                                ' RESPONDED IS VISIBLE ONLY IF THE SUPPLIER NOT PO INTEGRATED . AS THE PO is resceived or not should be entered manually
                                Try
                                    tssbAction.DropDownItems.Remove(tsmiResponded)
                                Catch ex As Exception

                                End Try
                            Else
                                tssbAction.DropDownItems.Insert(0, tsmiResponded)
                            End If


                            tssbAction.DropDownItems.Insert(0, tsmiSend)


                        Case lstPOStatusType("Response Received")
                            tssbAction.DropDownItems.Insert(0, tsmiCancel)

                        ' Fully Received, Closed, Cancelled and any other type fall to Case Else,
                        ' which leaves the list empty so the toolbar is hidden below.
                        Case lstPOStatusType("Finalised"), lstPOStatusType("Partially Received")
                            tssbAction.DropDownItems.Insert(0, Me.tsmiCancelRemainder)

                        Case Else


                    End Select

            End Select

            'if the status is sent to supplier and the supplier is a supplier who is not confirmed yet,
            ' we should be able to cancel the orser anytime

            If tssbAction.DropDownItems.Contains(tsmiCancel) Then
                'if sup integrated and current status is send then-> dont let user cancel the order
                If Not (Not cmbSupplier.SelectedItem Is Nothing AndAlso CType(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier"), Boolean)) = False Then

                    ' This is reached only when a supplier is selected and it is PO-integrated.
                    ' The Not(...) = False test is true exactly in that case.
                    If iSupConfirmedID = 4 Then
                        tssbAction.DropDownItems.Remove(tsmiCancel)
                    End If

                End If

            End If

            ' The split button takes the text, tag and image of the first item, which becomes its
            ' one-click action.
            If tssbAction.DropDownItems.Count > 0 Then
                tssbAction.Text = tssbAction.DropDownItems(0).Text
                tssbAction.Tag = tssbAction.DropDownItems(0).Name
                tssbAction.Image = tssbAction.DropDownItems(0).Image
            Else
                tssbAction.Visible = False
                tsActions.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "Input validation"
    ''' <summary>
    ''' Check inputs for all tabs
    ''' 
    ''' </summary>
    ''' <returns>True: Inputs are OK</returns>
    ''' <remarks>
    ''' Tabs are
    ''' General
    ''' Products (optional)
    ''' </remarks>
    Private Function ValidateInputs() As Boolean
        ' The checks run in order and stop at the first failure, which moves focus to the
        ' offending control. The issuing site's "All" entry has value 0, which is numeric, so it
        ' passes the issuing-site check. If an exception is caught, the function reaches its end
        ' and returns the default False.
        Try
            If Not IsNumeric(cmbSupplier.SelectedValue) Then
                MsgBox("Please select a supplier.", MsgBoxStyle.Information, "salestar connect")
                cmbSupplier.Focus()
                Return False
            End If

            If Not IsNumeric(cmbIssuingSite.SelectedValue) Then
                MsgBox("Please select the Issuing Site.", MsgBoxStyle.Information, "salestar connect")
                cmbIssuingSite.Focus()
                Return False
            End If

            If Not IsNumeric(cmbReceivingSite.SelectedValue) Then
                MsgBox("Please select the receiving site.", MsgBoxStyle.Information, "salestar connect")
                cmbReceivingSite.Focus()
                Return False
            End If

            ' Only year, month and day are compared, so a delivery time earlier in the same day as
            ' the order is accepted.
            If (New DateTime(dtpDeliveryDueDate.Value.Year, dtpDeliveryDueDate.Value.Month, dtpDeliveryDueDate.Value.Day) < New DateTime(dtpOrderDate.Value.Year, dtpOrderDate.Value.Month, dtpOrderDate.Value.Day)) Then

                MsgBox("Delivery due date cannot be prior to order date.", MsgBoxStyle.Information, "salestar connect")
                dtpDeliveryDueDate.Focus()
                Return False
            End If

            ' chklbChannels holds only active channels, all checked by default, so this fails only
            ' when the user has unchecked every one.
            If chklbChannels.CheckedItems.Count <= 0 Then
                MsgBox("Atleast one channel needed.", MsgBoxStyle.Information, "salestar connect")
                chklbChannels.Focus()
                Return False
            End If

            If lblTotalGrand.Text.Length > 0 Then

                Dim decGrand As Decimal
                ' The currency symbol is stripped before parsing, so "1,234.50" with the symbol
                ' removed parses under the current culture. A False from
                ' mCommon.DBLengthRestrictionPass stops validation. An empty label skips this
                ' check altogether.
                If Decimal.TryParse(lblTotalGrand.Text.Replace(cSession.CurrencySymbol, ""), decGrand) Then
                    If Not mCommon.DBLengthRestrictionPass(decGrand, True) Then
                        Return False
                    End If
                Else
                    MsgBox("This total value is not supported by the system.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If

            End If


            Return True


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns True only when validation passes and UpdatePOData succeeds. A validation failure, an
    ''' update failure or a caught exception all reach the end and return the default False.
    ''' bShowMessages controls only the success message.
    ''' </summary>
    Private Function Save(ByVal bShowMessages As Boolean) As Boolean
        Try
            If ValidateInputs() Then
                ' Supplier prices are updated and the form values assigned to the order data
                ' before UpdatePOData runs, so the update persists the values now on the form.
                UpdateProductSupplierPrices()
                AssignPOData()
                If UpdatePOData() Then
                    If bShowMessages Then
                        MsgBox("Successfully Updated.", MsgBoxStyle.Information, "salestar connect")
                    End If
                    Return True
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
#End Region

End Class
