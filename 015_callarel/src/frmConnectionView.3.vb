' Fills the connection view from the first row of dtConnection and from the dtConnectionComponent
' rows for miCurrentConnectionID, and fetches customer, address, dealer and insurance data from
' the web service along the way. Every web request goes one of two ways. When the owner form is
' frmDealerConnectionDetails and bDealerConnection is set, a new wsMain is pointed at
' msDealerConnectionURL and given msUser and msPassword. Otherwise the shared Common.oWS is used
' with the session credentials and dealer code. The method also stores IDs, active IMEI, PIN and
' SIM values, the connection status, bInsuranceExists and dtInsurance in form fields, then
' refreshes the navigation buttons. Option Compare Text makes every string comparison in this file
' case-insensitive, including the empty-string tests and the date comparison below.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Class frmConnectionView
    Inherits frmBase

    ''' <summary>
    ''' Show the details of the connection on screen
    '''  </summary>
    ''' <remarks></remarks>
    Private Sub ShowDetails()
        ' Starts False and becomes True only when today's short date string compares greater than
        ' the renewal value; a True value later hides the reconnect button.
        Dim bRenewalEligible As Boolean = False
        ' Any exception below stops filling at that point and is shown in the message box in the
        ' Catch block, so controls set before the failure keep their new values.
        Try

            ' dtConnection must hold at least one row. A DBNull ID becomes 0, and the later "> 0"
            ' tests use 0 to skip the customer and dealer lookups. IIf evaluates both branches,
            ' which is harmless here because reading an item has no side effect.
            miCustomerID = IIf(IsDBNull(dtConnection.Rows(0).Item("CustomerID")), 0, dtConnection.Rows(0).Item("CustomerID"))
            miDealerID = IIf(IsDBNull(dtConnection.Rows(0).Item("DealerID")), 0, dtConnection.Rows(0).Item("DealerID"))
            miSaleOrderID = IIf(IsDBNull(dtConnection.Rows(0).Item("SaleOrderID")), 0, dtConnection.Rows(0).Item("SaleOrderID"))
            miChannelID = IIf(IsDBNull(dtConnection.Rows(0).Item("ChannelID")), 0, dtConnection.Rows(0).Item("ChannelID"))
            miInvoiceID = IIf(IsDBNull(dtConnection.Rows(0).Item("InvoiceID")), 0, dtConnection.Rows(0).Item("InvoiceID"))
            miEmployeeID = IIf(IsDBNull(dtConnection.Rows(0).Item("EmployeeID")), 0, dtConnection.Rows(0).Item("EmployeeID"))
            miServiceProviderID = IIf(IsDBNull(dtConnection.Rows(0).Item("ServiceProviderID")), 0, dtConnection.Rows(0).Item("ServiceProviderID"))

            Dim drMainConnection As DataRow
            drMainConnection = dtConnection.Rows(0)
            ' A null RenewalDate is replaced by a fixed early date string so the comparison still
            ' has a value. The comparison is between strings or late-bound objects, not between
            ' typed dates.
            If Date.Now.ToShortDateString > IIf(IsDBNull(drMainConnection("RenewalDate")), "01/01/1800", drMainConnection("RenewalDate")) Then
                bRenewalEligible = True
            End If

            ' Counts this connection's components that have a return order detail and are flagged
            ' as clawed back. For example, two such rows give 2, and any nonzero count keeps both
            ' the reconnect and modify buttons off further down.
            Dim iClawBackCount As Integer = dtConnectionComponent.Select("isnull(returnorderdetailid,0) <> 0 and isnull(bClawBacked,0) = 1 and ConnectionID=" & miCurrentConnectionID).Length

            ' OfferID is read only when the column exists, so a connection table without it does
            ' not raise a missing-column error.
            If dtConnection.Columns.Contains("OfferID") Then
                txtOfferID.Text = IIf(IsDBNull(drMainConnection("OfferID")), "", drMainConnection("OfferID"))
            End If

            If miCustomerID > 0 Then

                'Load Customer details 
                Dim dtCustData As DataSet
                ' The same credentials object is reused for the address request in the dealer
                ' branch below. In the other branch Common.oWS keeps the credentials set here, so
                ' the later address call there needs none.
                Dim oCalritroAuthentication As New ws.cCalritroAuthentication
                If TypeOf CalritroOwner Is frmDealerConnectionDetails AndAlso bDealerConnection Then
                    Dim wsDeaql = New ws.wsMain
                    wsDeaql.Url = msDealerConnectionURL
                    oCalritroAuthentication.UserName = msUser
                    oCalritroAuthentication.Password = msPassword
                    wsDeaql.cCalritroAuthenticationValue = oCalritroAuthentication

                    dtCustData = wsDeaql.CustomerList(miCustomerID, msDealerCode)

                Else
                    oCalritroAuthentication.UserName = cSession.UserName
                    oCalritroAuthentication.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = oCalritroAuthentication
                    dtCustData = Common.oWS.CustomerList(miCustomerID, cSession.DealerCode)
                End If
                If Not dtCustData.Tables(0) Is Nothing Then
                    If dtCustData.Tables(0).Rows.Count > 0 Then
                        Dim drCustomer As DataRow
                        drCustomer = dtCustData.Tables(0).Rows(0)
                        ' Check for Organisation name to display.
                        If drCustomer("CustomerTypeID") = 2 Then
                            llblCustomer.Text = drCustomer("OrganisationName").ToString.Replace("&", "&&") & ""
                            lblCustomer.Text = drCustomer("OrganisationName").ToString.Replace("&", "&&") & ""
                        Else
                            llblCustomer.Text = drCustomer("FirstName").ToString.Replace("&", "&&") & " " & drCustomer("LastName").ToString.Replace("&", "&&")
                            lblCustomer.Text = drCustomer("FirstName").ToString.Replace("&", "&&") & " " & drCustomer("LastName").ToString.Replace("&", "&&")
                        End If

                    End If
                End If

                'Customer Address Details
                If Not dtCustData.Tables("tblAddress") Is Nothing Then
                    ' Addresses normally arrive in tblAddress with the customer data. If that
                    ' table exists but is empty, a second request fetches them. If the table is
                    ' missing entirely, no request is made and txtAddress keeps whatever it held
                    ' before.
                    If dtCustData.Tables("tblAddress").Rows.Count > 0 Then
                        Dim drCustAddress As DataRow = dtCustData.Tables("tblAddress").Rows(0)

                        Dim sAddress As String = ""
                        'Populate Customer Address From Customer table 
                        sAddress = drCustAddress("HouseName") & IIf(IsDBNull(drCustAddress("HouseName")) = False AndAlso drCustAddress("HouseName") <> "", vbCrLf, "") _
                        & drCustAddress("AddressLine1") & IIf(IsDBNull(drCustAddress("AddressLine1")) = False AndAlso drCustAddress("AddressLine1") <> "", vbCrLf, "") _
                        & drCustAddress("AddressLine2") & IIf(IsDBNull(drCustAddress("AddressLine2")) = False AndAlso drCustAddress("AddressLine2") <> "", vbCrLf, "") _
                        & drCustAddress("AddressLine3") & IIf(IsDBNull(drCustAddress("AddressLine3")) = False AndAlso drCustAddress("AddressLine3") <> "", vbCrLf, "") _
                        & drCustAddress("AddressLine4") & IIf(IsDBNull(drCustAddress("AddressLine4")) = False AndAlso drCustAddress("AddressLine4") <> "", vbCrLf, "") _
                        & drCustAddress("AddressLine5") & IIf(IsDBNull(drCustAddress("AddressLine5")) = False AndAlso drCustAddress("AddressLine5") <> "", vbCrLf, "") _
                        & drCustAddress("PostCode")
                        ' The post code has no trailing break, so the text never ends with an
                        ' empty line.
                        txtAddress.Text = sAddress

                    Else

                        Dim dtCustAddressData As DataSet
                        If TypeOf CalritroOwner Is frmDealerConnectionDetails AndAlso bDealerConnection Then
                            Dim wsDeaql = New ws.wsMain
                            wsDeaql.Url = msDealerConnectionURL
                            ' The credentials object already holds msUser and msPassword from the
                            ' customer request above.
                            wsDeaql.cCalritroAuthenticationValue = oCalritroAuthentication
                            dtCustAddressData = wsDeaql.CustomerAddressList(miCustomerID, msDealerCode)

                        Else
                            dtCustAddressData = Common.oWS.CustomerAddressList(miCustomerID, cSession.DealerCode)
                        End If

                        ' If the fallback request also returns no rows, txtAddress is left
                        ' unchanged.
                        If dtCustAddressData.Tables(0).Rows.Count > 0 Then
                            Dim drCustAddress As DataRow
                            drCustAddress = dtCustAddressData.Tables(0).Rows(0)
                            Dim sAddress As String = ""
                            sAddress = drCustAddress("HouseName") & IIf(IsDBNull(drCustAddress("HouseName")) = False AndAlso drCustAddress("HouseName") <> "", vbCrLf, "") _
                            & drCustAddress("AddressLine1") & IIf(IsDBNull(drCustAddress("AddressLine1")) = False AndAlso drCustAddress("AddressLine1") <> "", vbCrLf, "") _
                            & drCustAddress("AddressLine2") & IIf(IsDBNull(drCustAddress("AddressLine2")) = False AndAlso drCustAddress("AddressLine2") <> "", vbCrLf, "") _
                            & drCustAddress("AddressLine3") & IIf(IsDBNull(drCustAddress("AddressLine3")) = False AndAlso drCustAddress("AddressLine3") <> "", vbCrLf, "") _
                            & drCustAddress("AddressLine4") & IIf(IsDBNull(drCustAddress("AddressLine4")) = False AndAlso drCustAddress("AddressLine4") <> "", vbCrLf, "") _
                            & drCustAddress("AddressLine5") & IIf(IsDBNull(drCustAddress("AddressLine5")) = False AndAlso drCustAddress("AddressLine5") <> "", vbCrLf, "") _
                            & drCustAddress("PostCode")

                            txtAddress.Text = sAddress
                        End If
                    End If
                End If
                ' The customer panel is enabled only when a customer ID is present, even if the
                ' lookup returned no rows.
                pnlCustomer.Enabled = True
            Else
                'Customer Details
                llblCustomer.Text = IIf(IsDBNull(drMainConnection("UserName")), "", drMainConnection("UserName")).ToString.Replace("&", "&&")
                ' With no customer, the connection's UserName fills both customer labels,
                ' ampersands doubled for the same mnemonic reason, and the address is blanked.
                lblCustomer.Text = IIf(IsDBNull(drMainConnection("UserName")), "", drMainConnection("UserName")).ToString.Replace("&", "&&")
                'Customer Address
                txtAddress.Text = ""
                pnlCustomer.Enabled = False
            End If

            'Dealer Details
            llblDealer.Text = "N/A"
            ' The dealer link defaults to a disabled "N/A" and is enabled only when the lookup
            ' below returns a row.
            llblDealer.Enabled = False
            If miDealerID > 0 Then
                Dim dtDealerData As DataSet
                Dim oCalritroAuthentication As New ws.cCalritroAuthentication
                If TypeOf CalritroOwner Is frmDealerConnectionDetails AndAlso bDealerConnection Then
                    Dim wsDeaql = New ws.wsMain
                    wsDeaql.Url = msDealerConnectionURL
                    oCalritroAuthentication.UserName = msUser
                    oCalritroAuthentication.Password = msPassword
                    wsDeaql.cCalritroAuthenticationValue = oCalritroAuthentication

                    ' The dealer is fetched with the same CustomerList call as the customer, and
                    ' only its OrganisationName is read.
                    dtDealerData = wsDeaql.CustomerList(miDealerID, msDealerCode)

                Else
                    oCalritroAuthentication.UserName = cSession.UserName
                    oCalritroAuthentication.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = oCalritroAuthentication
                    dtDealerData = Common.oWS.CustomerList(miDealerID, cSession.DealerCode)
                End If
                If Not dtDealerData.Tables(0) Is Nothing Then

                    If dtDealerData.Tables(0).Rows.Count > 0 Then

                        Dim drDealer As DataRow
                        drDealer = dtDealerData.Tables(0).Rows(0)

                        llblDealer.Text = drDealer("OrganisationName") & ""
                        llblDealer.Enabled = True

                    End If
                End If
            End If
            ' The dealer name gets a tooltip only when the label is wider than 145. Otherwise the
            ' tooltip is cleared, so a previous connection's dealer name does not remain on it.
            If llblDealer.Width > 145 Then
                ttpConnectionView.SetToolTip(llblDealer, llblDealer.Text)
            Else
                ttpConnectionView.SetToolTip(llblDealer, "")
            End If
            'Connection details
            Select Case drMainConnection("ConnectionStatusID")
                ' Status IDs 4, 5 and 6 show in red. Reconnect is offered only when the user has
                ' the RecConAfterClwBack right, no clawed-back component was counted, and the
                ' renewal flag is False. "And" evaluates all three operands, so the rights check
                ' always runs.
                Case 4, 5, 6
                    lblConnectionStatus.ForeColor = Color.Red
                    If mCommon.ValidateUserRights(AppCode.RecConAfterClwBack) = True And iClawBackCount = 0 And Not bRenewalEligible Then
                        btnReconnect.Visible = True
                    Else
                        btnReconnect.Visible = False
                    End If
                Case Else
                    lblConnectionStatus.ForeColor = Color.Green
                    btnReconnect.Visible = False
            End Select
            lblConnectionStatus.Text = drMainConnection("ConnectionStatus")
            ' iConnectionStatus keeps the numeric status in a form field; Disconnect is enabled
            ' only for status 3 or 4.
            iConnectionStatus = drMainConnection("ConnectionStatusID")
            If iConnectionStatus = 3 Or iConnectionStatus = 4 Then
                btnDisconnect.Enabled = True
            Else
                btnDisconnect.Enabled = False
            End If
            ' Modify is enabled for status 3 with the ConExtension right, or for status 4 to 6
            ' when Reconnect was made visible above and nothing was clawed back. The second case
            ' reads btnReconnect.Visible, so the status block above must run first. For example,
            ' status 5 with both rights, a zero claw-back count and a False renewal flag enables
            ' both buttons; the same case with a count of 1 disables both.
            If drMainConnection("ConnectionStatusID") = 3 And mCommon.ValidateUserRights(AppCode.ConExtension) Then
                btnModifyConnection.Enabled = True
            ElseIf mCommon.ValidateUserRights(AppCode.ConExtension) And (drMainConnection("ConnectionStatusID") = 4 Or drMainConnection("ConnectionStatusID") = 5 Or drMainConnection("ConnectionStatusID") = 6) And btnReconnect.Visible = True And iClawBackCount = 0 Then
                btnModifyConnection.Enabled = True
            Else
                btnModifyConnection.Enabled = False
            End If

            'Sale Order
            If Not IsDBNull(drMainConnection("SaleOrderRef")) AndAlso drMainConnection("SaleOrderRef") <> "" Then
                ' A non-empty sale order reference enables its link; a null or empty one shows a
                ' disabled "N/A".
                llblSaleOrder.Text = drMainConnection("SaleOrderRef")
                llblSaleOrder.Enabled = True
            Else
                llblSaleOrder.Text = "N/A"
                llblSaleOrder.Enabled = False
            End If
            ' The tag is set whatever the reference was, so it holds 0 when the connection has no
            ' sale order.
            llblSaleOrder.Tag = miSaleOrderID

            'Invoice No
            If Not IsDBNull(drMainConnection("InvoiceReference")) AndAlso drMainConnection("InvoiceReference") <> "" Then
                ' The invoice link follows the same rule as the sale order link but gets no tag
                ' here.
                llblInvoice.Text = drMainConnection("InvoiceReference")
                llblInvoice.Enabled = True
            Else
                llblInvoice.Text = "N/A"
                llblInvoice.Enabled = False
            End If

            'Phone Number
            txtPhoneNumber.Text = drMainConnection("PhoneNumber") & ""
            ' Appending "" turns a DBNull phone number into an empty string instead of raising a
            ' conversion error.
            lblPhoneNumber.Text = drMainConnection("PhoneNumber") & ""

            'Connection Date
            If IsDBNull(drMainConnection("ActivatedDate")) Then
                txtConnectionDate.Text = ""
            Else
                ' Format with "dd/MMM/yyyy" writes a two-digit day, the month abbreviation for the
                ' current culture and a four-digit year.
                txtConnectionDate.Text = Format(drMainConnection("ActivatedDate"), "dd/MMM/yyyy")
                ' dtActivateddate is only assigned when ActivatedDate is present, so a null date
                ' leaves the previous value in the field.
                dtActivateddate = Format(drMainConnection("ActivatedDate"), "dd/MMM/yyyy")
            End If

            'Renewal Date
            If IsDBNull(drMainConnection("RenewalDate")) Then
                txtRenewalDate.Text = ""
            Else
                txtRenewalDate.Text = Format(drMainConnection("RenewalDate"), "dd/MMM/yyyy")
            End If

            'Next Renewal Eligiblity Renewal Date txtRenewalEligibilityDate
            If IsDBNull(drMainConnection("RenewalEligibilityDate")) Then
                txtRenewalEligibilityDate.Text = ""
            Else
                txtRenewalEligibilityDate.Text = Format(drMainConnection("RenewalEligibilityDate"), "dd/MMM/yyyy")
            End If

            'PAC No
            If IsDBNull(drMainConnection("PACNumber")) Then
                txtPACNo.Text = ""
            Else
                txtPACNo.Text = drMainConnection("PACNumber")
            End If

            'Agreement Ref
            If IsDBNull(drMainConnection("Reference")) Then
                txtAgreementRef.Text = ""
            Else
                txtAgreementRef.Text = drMainConnection("Reference")
            End If

            'Alt Agreement Ref
            If IsDBNull(drMainConnection("AlternativeReference")) Then
                txtAltAgreementRef.Text = ""
            Else
                txtAltAgreementRef.Text = drMainConnection("AlternativeReference")
            End If

            'User Name
            txtUserName.Text = IIf(IsDBNull(drMainConnection("UserName")), "", drMainConnection("UserName"))

            'Disconnection Date
            If IsDBNull(drMainConnection("DisconnectedDate")) Then
                txtDisconnectionDate.Text = ""
            Else
                txtDisconnectionDate.Text = Format(drMainConnection("DisconnectedDate"), "dd/MMM/yyyy")
            End If

            ' Both claw-back fields null gives an empty box, and a null comment shows the reason
            ' alone. Otherwise both are joined by " - ". A null reason with a comment present
            ' gives text starting with " - ", because DBNull.ToString is empty.
            If IsDBNull(drMainConnection("ClawbackReasonComment")) And IsDBNull(drMainConnection("ClawbackReason")) Then
                txtClawBackReason.Text = ""
            Else
                If IsDBNull(drMainConnection("ClawbackReasonComment")) Then
                    txtClawBackReason.Text = drMainConnection("ClawbackReason")
                Else
                    txtClawBackReason.Text = drMainConnection("ClawbackReason").ToString & " - " & drMainConnection("ClawbackReasonComment").ToString
                End If
            End If

            'Sales Person
            txtSalesPerson.Text = IIf(IsDBNull(drMainConnection("SalesPerson")), "", drMainConnection("SalesPerson"))

            'Site
            txtSite.Text = drMainConnection("SiteName")

            'Credit Check
            'Populate Credit check ref.
            txtCreditCheckRef.Text = IIf(Common.IsNullOrEmpty(drMainConnection("CreditCheckReference")), String.Empty, drMainConnection("CreditCheckReference"))

            'Contract Duration
            txtDuration.Text = IIf(IsDBNull(drMainConnection("Duration")), "", drMainConnection("Duration"))

            'Channel
            txtChannel.Text = IIf(IsDBNull(drMainConnection("ChannelName")), "", drMainConnection("ChannelName"))

            'Commission total
            lblCommissionTotal.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("ExpectedCommission")), 0, drMainConnection("ExpectedCommission"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Commission paid 
            lblCommissionPaid.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("TotalCommissionPaid")), 0, drMainConnection("TotalCommissionPaid"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Commission expected 
            lblCommissionExpected.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("CalcTotalCommissionDue")), 0, drMainConnection("CalcTotalCommissionDue"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Dealer Commission paid 
            lblDealerCommissionPaid.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("TotalDealerCommissionPaid")), 0, drMainConnection("TotalDealerCommissionPaid"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Dealer Commission expected 
            lblDealerCommission.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("CalcTotalDealerCommissionDue")), 0, drMainConnection("CalcTotalDealerCommissionDue"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Minimum Commission expected total
            lblMinimumExpected.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("TotalCommissionDueForGP")), 0, drMainConnection("TotalCommissionDueForGP"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Minimum Dealer Commission expected total 
            lblMinimumDealer.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("TotalDealerCommissionDueForGP")), 0, drMainConnection("TotalDealerCommissionDueForGP"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Cashback total
            lblCashbackTotal.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("TotalCashBackDue")), 0, drMainConnection("TotalCashBackDue"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'Cashback paid
            lblCashbackPaid.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("PaidCashBack")), 0, drMainConnection("PaidCashBack"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            ' Each money label rounds to two places away from zero, so 2.345 becomes 2.35 and
            ' -2.345 becomes -2.35. The result is then formatted behind the session currency
            ' symbol. The cash-back panel is hidden only when both formatted texts equal the
            ' symbol followed by "0.00", so a due amount of 0.004 also counts as zero.
            If lblCashbackTotal.Text = cSession.CurrencySymbol & "0.00" And lblCashbackPaid.Text = cSession.CurrencySymbol & "0.00" Then pnlCashBack.Visible = False Else pnlCashBack.Visible = True


            'KitFund total 
            lblKitFundTotal.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("KitFundAmount")), 0, drMainConnection("KitFundAmount"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            ' The kit fund panel uses the same rule on a single total, hiding when it formats as
            ' zero.
            If lblKitFundTotal.Text = cSession.CurrencySymbol & "0.00" Then pnlKitFund.Visible = False Else pnlKitFund.Visible = True

            'Price Protection total 
            lblEquipmentPriceProtection.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("PriceProtection")), 0, drMainConnection("PriceProtection"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            'EquipmentPrice total 
            lblEquipmentPrice.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("SellingPrice")), 0, drMainConnection("SellingPrice"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            ' Equipment cost 
            lblEquipmentCost.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("CostPrice")), 0, drMainConnection("CostPrice"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
            'EquipmentTotal
            lblEquipmentTotal.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("EquipmentTotal")), 0, drMainConnection("EquipmentTotal"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            ' The GP total uses the same null-to-zero, round-then-format steps as the commission
            ' labels above.
            lblGPTotal.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(drMainConnection("GPTotal")), 0, drMainConnection("GPTotal"))), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")

            ' The dispute label shows the reconciliation status text, or empty when it is null.
            lblDisputeStatus.Text = IIf(IsDBNull(drMainConnection("ReconciliationStatus")), "", drMainConnection("ReconciliationStatus"))

            'Clear Details grid 
            dgvDetails.Rows.Clear()
            ' The grid's rows and columns are both rebuilt on every call, so rows from a
            ' previously shown connection never remain. Col3 is the only column given the extra
            ' argument 22.
            dgvDetails.Columns.Clear()
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "Col1"))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "Col2"))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "Col3", 22))

            For Each col As DataGridViewColumn In dgvDetails.Columns
                ' Col3 is left out of auto-sizing so it keeps the setting given when it was added.
                If col.Name <> "Col3" Then
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End If
            Next
            'clear fields
            txtHandset.Text = ""
            txtTariff.Text = ""
            llblPIN.Text = ""
            ' These fields are blanked before the loop so a connection without a handset does not
            ' carry the previous handset's IMEI or PIN.
            msActiveIMEI = ""
            msActivePIN = ""
            txtSIM.Text = ""
            llblIMEI.Text = ""
            llblSIMSerial.Text = ""
            llblSimPhoneNumber.Text = ""

            'Connection Components
            Dim filteredRowsConnectionComponents() As DataRow = dtConnectionComponent.Select("(isnull(bActive,0) =1 or isnull(bClawBacked,0) =1) and ConnectionID=" & miCurrentConnectionID, "ConnectionComponentID")

            ' The filter keeps only active or clawed-back components of this connection, ordered
            ' by ConnectionComponentID. When several components share a product type, the text
            ' boxes end up showing the one with the highest ID.
            For e As Integer = 0 To filteredRowsConnectionComponents.Length - 1
                Dim drConnectionComponent As DataRow
                drConnectionComponent = filteredRowsConnectionComponents(e)

                Dim blnRow As Boolean
                Select Case drConnectionComponent("ProductTypeID")
                    Case 4, 6
                        blnRow = False
                    Case Else
                        blnRow = True
                End Select
                Select Case drConnectionComponent("ProductTypeID")
                    Case 1
                        'Handset
                        txtHandset.Text = drConnectionComponent("ProductName")
                        ' The handset box's tag holds its TrackableFormatID. The IMEI link shows
                        ' "TrackableFormat: Format" and is blank when Format is null.
                        txtHandset.Tag = drConnectionComponent("TrackableFormatID")
                        If IsDBNull(drConnectionComponent("Format")) Then
                            llblIMEI.Text = ""
                            msActiveIMEI = ""
                        Else
                            llblIMEI.Text = drConnectionComponent("TrackableFormat") & ": " & drConnectionComponent("Format")
                            msActiveIMEI = drConnectionComponent("Format")
                        End If
                        llblIMEI.Tag = drConnectionComponent("TrackableItemID")

                        If IsDBNull(drConnectionComponent("PINSerial")) Then
                            llblPIN.Text = ""
                            msActivePIN = ""
                        Else
                            llblPIN.Text = "Serial Number: " & drConnectionComponent("PINSerial")
                            msActivePIN = drConnectionComponent("PINSerial")
                        End If
                        ' Both the PIN and IMEI links carry the same TrackableItemID, while the
                        ' PIN's own format ID goes on lblTrackableFormatID's tag.
                        llblPIN.Tag = drConnectionComponent("TrackableItemID")

                        lblTrackableFormatID.Tag = drConnectionComponent("TrackableFormatIDForPIN")

                    Case 2, 3
                        'Tariff
                        txtTariff.Text = drConnectionComponent("ProductName")
                        ' Product types 2 and 3 overwrite the contract duration shown earlier from
                        ' the connection row with the component's ConnectionDuration, or empty
                        ' when that is null.
                        txtDuration.Text = IIf(IsDBNull(drConnectionComponent("ConnectionDuration")), "", drConnectionComponent("ConnectionDuration"))
                    ' Types 4 and 6 add two-cell rows to the grid and leave the Col3 cell empty.
                    Case 4
                        'Tariff Option
                        Dim dgvRow As New DataGridViewRow

                        Dim nameCell As New DataGridViewTextBoxCell
                        nameCell.Value = "Tariff Option"
                        Dim nameCell2 As New DataGridViewTextBoxCell
                        nameCell2.Value = drConnectionComponent("ProductName")
                        dgvRow.Cells.Add(nameCell)
                        dgvRow.Cells.Add(nameCell2)


                        dgvDetails.Rows.Add(dgvRow)
                    Case 5
                        'Sim
                        txtSIM.Text = drConnectionComponent("ProductName")
                        ' The SIM follows the handset pattern: its tag holds TrackableFormatID,
                        ' and the serial link shows "TrackableFormat: Format" and carries
                        ' TrackableItemID.
                        txtSIM.Tag = drConnectionComponent("TrackableFormatID")
                        If IsDBNull(drConnectionComponent("Format")) Then
                            llblSIMSerial.Text = ""
                            msActiveSIMSerial = ""
                        Else
                            llblSIMSerial.Text = drConnectionComponent("TrackableFormat") & ": " & drConnectionComponent("Format")
                            msActiveSIMSerial = drConnectionComponent("Format")
                        End If
                        llblSIMSerial.Tag = drConnectionComponent("TrackableItemID")
                        ' The SIM phone number link is blank when the value is null, otherwise
                        ' prefixed with "SIM Phone No: ".
                        If IsDBNull(drConnectionComponent("SIMPhoneNumber")) Then
                            llblSimPhoneNumber.Text = ""
                        Else
                            llblSimPhoneNumber.Text = "SIM Phone No: " & drConnectionComponent("SIMPhoneNumber")
                        End If

                    Case 6
                        'other service

                        Dim dgvRow2 As New DataGridViewRow

                        Dim nameCell As New DataGridViewTextBoxCell
                        nameCell.Value = "Services"
                        dgvRow2.Cells.Add(nameCell)
                        Dim nameCell2 As New DataGridViewTextBoxCell
                        nameCell2.Value = drConnectionComponent("ProductName")
                        dgvRow2.Cells.Add(nameCell2)

                        dgvDetails.Rows.Add(dgvRow2)

                    ' Type 11 adds an insurance row whose third cell is a button. The button's tag
                    ' holds the ConnectionComponentID, which identifies the row when the button is
                    ' used.
                    Case 11
                        Dim dgvRow3 As New DataGridViewRow
                        Dim nameCell As New DataGridViewTextBoxCell
                        nameCell.Value = "Insurance"
                        Dim nameCell2 As New DataGridViewTextBoxCell
                        nameCell2.Value = drConnectionComponent("ProductName")
                        Dim viewCell As New DataGridViewButtonCell
                        viewCell.Tag = drConnectionComponent("ConnectionComponentID")
                        viewCell.ToolTipText = "View Insurance"

                        dgvRow3.Cells.Add(nameCell)
                        dgvRow3.Cells.Add(nameCell2)
                        dgvRow3.Cells.Add(viewCell)


                        dgvDetails.Rows.Add(dgvRow3)
                        ' Setting this flag triggers the insurance request after the loop.
                        bInsuranceExists = True
                End Select
            Next
            ' Insurance data is requested only when an insurance row was seen. The result is
            ' merged into a new DataSet, and dtInsurance takes its tblInsurance table, which is
            ' Nothing if the reply has no table of that name.
            If bInsuranceExists Then
                Dim dsInsurance As New DataSet()
                If TypeOf CalritroOwner Is frmDealerConnectionDetails AndAlso bDealerConnection Then
                    Dim wsDeaql = New ws.wsMain
                    wsDeaql.Url = msDealerConnectionURL
                    Dim oCalritroAuthentication As New ws.cCalritroAuthentication
                    oCalritroAuthentication.UserName = msUser
                    oCalritroAuthentication.Password = msPassword
                    wsDeaql.cCalritroAuthenticationValue = oCalritroAuthentication
                    dsInsurance.Merge(wsDeaql.InsuranceListForConnection(miCurrentConnectionID, msDealerCode))
                Else
                    dsInsurance.Merge(Common.oWS.InsuranceListForConnection(miCurrentConnectionID, cSession.DealerCode))
                End If

                dtInsurance = dsInsurance.Tables("tblInsurance")

            End If

            ' The navigation buttons are refreshed only after every field above has been filled,
            ' and not at all if an exception occurred.
            SetNavigationButton()
            SetNavigationDisable()

        Catch ex As Exception
            ' The message box shows only the exception message, so the method returns normally
            ' with the form partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
