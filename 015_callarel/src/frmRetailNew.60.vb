' Handles four jobs for the retail sale form: paying EU fees through a network web service,
' repricing advance payment items, emailing receipts, and filling the promotion grids.
' ProcessEuFees sends each pending EU fee item, and any item that fails goes through
' RemoveEuFeeItem. That method removes the item's connection component and sale order detail rows,
' lists the item in the failure message and locks Complete until chkNetworkConfirmation is ticked.
' AddAdvancePaymentItem keeps one advance payment item per ProductID, rewrites the matching rows
' and recalculates totals. Email settings are loaded from system setting 135 and validated before
' EmailReciept sends the invoice, and FormatAndPopulatePromotions formats, binds and lays out the
' two promotion grids; Option Compare Text makes all string comparisons here case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Text.RegularExpressions

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Returns True when there is nothing to pay or every sent item succeeds, and False after
    ''' showing the failure list if any item fails. If the eBusiness process row is missing it
    ''' leaves through Exit Function, which also returns False.
    ''' </summary>
    Private Function ProcessEuFees() As Boolean
        Dim dtEbusiness As DataRow()
        Dim objEUData As EUFees
        Dim objEUError As BusinessObjectOutOfEUFees
        Dim mResendAttempts As Integer
        Dim objNW_AuthenticationSales As Authentication
        Dim objNW As NetworkService
        Dim IsEuFeeFailed As Boolean

        ' A missing or empty fee list means no service call is made and the sale may proceed.
        If EuFeeItems Is Nothing Then
            Return True
        ElseIf Me.EuFeeItems.Count = 0 Then
            Return True
        End If

        ' Looks up the eBusiness process configuration by EE_EBUSINESS_PROCESS_ID; only the first
        ' matching row is read below.
        dtEbusiness = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)

        objEUError = New BusinessObjectOutOfEUFees
        objEUData = New EUFees
        IsEuFeeFailed = False
        ' This is the header of the failure message; RemoveEuFeeItem appends one line per failed
        ' item, and the message is shown only if at least one item failed.
        Me.mProcessEuFeeMessage = "Sorry. EU Fee processing has faild for below connections. Call the network and get confirmation on payment to proceed with the connection" & vbCrLf

        Dim mAddressToSend, mLoginID, mPassword As String

        If dtEbusiness.Length > 0 Then
            objNW = New NetworkService
            objNW.Timeout = 600000

            ' DBNull columns fall back to an empty string, or to 0 for ReSendAttempts, so a partly
            ' filled configuration row does not throw here.
            objNW.Url = IIf(IsDBNull(dtEbusiness(0)("AddressToSend")) = True, "", dtEbusiness(0)("AddressToSend").ToString)
            mResendAttempts = IIf(IsDBNull(dtEbusiness(0)("ReSendAttempts")) = True, 0, dtEbusiness(0)("ReSendAttempts").ToString)
            mAddressToSend = IIf(IsDBNull(dtEbusiness(0)("AddressToSend")) = True, "", dtEbusiness(0)("AddressToSend").ToString)
            mLoginID = IIf(IsDBNull(dtEbusiness(0)("LoginID")) = True, "", dtEbusiness(0)("LoginID"))
            mPassword = IIf(IsDBNull(dtEbusiness(0)("Password")) = True, "", dtEbusiness(0)("Password"))
        Else
            mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Exit Function
        End If

        ' objNW_AuthenticationSales is a local declared without a value, so this block runs on
        ' every call and fetches the sales credentials afresh.
        If objNW_AuthenticationSales Is Nothing Then
            ' Sales credentials come from the network integration record for EE_NETWORK_ID and the
            ' session dealer; only row 0 of tblNetworkIntegDetail is read.
            Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)
            objNW_AuthenticationSales = New Authentication

            objNW_AuthenticationSales.UserName = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
            objNW_AuthenticationSales.Password = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
            objNW_AuthenticationSales.DealerCode = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
        End If


        '-- Direct the authentication to EU process
        Application.DoEvents()

        ' A second credential set, built from the eBusiness process login and the session dealer
        ' code, is passed to ProcessEUFees together with the sales credentials.
        Dim objNW_AuthenticationEUProcess As Authentication
        If objNW_AuthenticationEUProcess Is Nothing Then
            objNW_AuthenticationEUProcess = New Authentication()
            objNW_AuthenticationEUProcess.DealerCode = cSession.DealerCode
            objNW_AuthenticationEUProcess.UserName = mLoginID
            objNW_AuthenticationEUProcess.Password = mPassword
        End If

        ' Only items not yet flagged as processed and with a positive cost are sent, so a repeat
        ' call skips fees already paid. A failed item keeps its false flag and stays in
        ' EuFeeItems; only its table rows are removed.
        For Each item As EuFeeItem In EuFeeItems
            If (Not item.IsEuFeeProcessed) And (item.Cost > 0) Then
                ' The same objEUData instance is reused for every item, and each field is
                ' overwritten before the call.
                objEUData.ActivityMode = PaymentMode.Payment
                objEUData.ApplicationNumber = item.NetworkReferenceID
                objEUData.CTN = item.PhoneNumber
                objEUData.EarlyUpgradeFee = item.Cost
                ' The transaction ID is the dealer code, then the workstation ID, then the current
                ' tick count. For example, dealer "D1", workstation 7 and ticks 638000000000000000
                ' give "D17638000000000000000".
                objEUData.TransactionID = objNW_AuthenticationSales.DealerCode & cSession.LogedInWorkstationID & DateTime.Now.Ticks.ToString

                objEUError = objNW.ProcessEUFees(EE_NETWORK_ID, objEUData, objNW_AuthenticationEUProcess, objNW_AuthenticationSales)

                ' There are two failure paths: the service reports an error, or the first business
                ' object returns ServiceResponse False. The second path expects BusinessObjectList
                ' to hold at least one entry.
                If objEUError.IsError Then
                    RemoveEuFeeItem(item)
                    IsEuFeeFailed = True
                ElseIf objEUError.BusinessObjectList(0).ServiceResponse = False Then
                    RemoveEuFeeItem(item)
                    IsEuFeeFailed = True
                Else
                    item.IsEuFeeProcessed = True
                End If
            End If
        Next

        ' All failures are collected first and then shown together in a single message box.
        If IsEuFeeFailed Then
            MessageBox.Show(Me.mProcessEuFeeMessage)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Records a failed fee in the message and removes every connection component row with the
    ''' item's ProductID and Cost, along with the sale order detail rows linked to each. It then
    ''' locks completion behind the network confirmation checkbox and recalculates the sale.
    ''' </summary>
    Private Sub RemoveEuFeeItem(ByVal item As EuFeeItem)

        Me.mProcessEuFeeMessage = Me.mProcessEuFeeMessage & "Network Reference : " & item.NetworkReferenceID & _
        " UK Phone Number : " & item.PhoneNumber & " EU Fee Amount : " & CDbl(item.Cost) & " Sale Order Value : " & item.Price & vbCrLf

        ' The filter is built from the item values; for example, ProductID 12 and Cost 25 give
        ' "ProductID=12 and Cost=25".
        Dim drcConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductID=" + CStr(item.ProductID) + " and Cost=" + CStr(item.Cost))
        For Each dr As DataRow In drcConnectionComponent
            Dim drsSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr("SaleOrderDetailID"))

            For Each drSOD As DataRow In drsSaleOrderDetail
                ' Select returns a separate array, so rows can be removed from the table while
                ' iterating over it; detail rows go before their component row.
                dtSaleOrderDetail.Rows.Remove(drSOD)
            Next
            dtConnectionComponent.Rows.Remove(dr)
        Next

        ' Complete stays disabled until the user ticks chkNetworkConfirmation, whose handler below
        ' enables it again.
        btnComplete.Enabled = False
        chkNetworkConfirmation.Enabled = True
        chkNetworkConfirmation.Visible = True
        ' Totals, gross profit and average cost are recomputed after the rows are removed, in the
        ' same order AddAdvancePaymentItem uses.
        CalculateTotal()
        CalculateGP()
        InitializeAverageCost()

    End Sub

    ''' <summary>
    ''' Any change of the checkbox, including unticking it, re-enables Complete.
    ''' </summary>
    Private Sub chkNetworkConfirmation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNetworkConfirmation.CheckedChanged
        btnComplete.Enabled = True
    End Sub

#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property LoyaltyCardNumber As String
#End If

    ''' <summary>
    ''' Ignores Nothing and creates the list on first use. An item whose ProductID is already
    ''' present replaces the old entry, otherwise it is appended. Either way, the product's
    ''' component and detail rows on the connection with the same phone number are repriced.
    ''' </summary>
    Public Sub AddAdvancePaymentItem(ByVal AdvancePaymentItem As EuFeeItem)
        If AdvancePaymentItem Is Nothing Then Exit Sub

        If Me.AdvancePaymentItems Is Nothing Then
            Me.AdvancePaymentItems = New List(Of EuFeeItem)
        End If

        ' The two branches differ only in the component Cost: a replacement sets it to 0, while a
        ' first addition sets it to PriceWithoutVat.
        If Me.AdvancePaymentItems.Exists(Function(i) i.ProductID = AdvancePaymentItem.ProductID) Then
            Dim OldEuFee As New EuFeeItem
            ' Find returns the existing entry, which replaces the freshly created EuFeeItem before
            ' that entry is removed.
            OldEuFee = Me.AdvancePaymentItems.Find(Function(i) i.ProductID = AdvancePaymentItem.ProductID)
            Me.AdvancePaymentItems.Remove(OldEuFee)
            Me.AdvancePaymentItems.Add(AdvancePaymentItem)


            Dim drcConnection As DataRow()
            Dim strConnectionID As String
            ' Only the first matching connection's ConnectionID is used; if none matches,
            ' strConnectionID stays Nothing and is concatenated as empty text into the next
            ' filter.
            drcConnection = dtConnection.Select("PhoneNumber = " & AdvancePaymentItem.PhoneNumber)
            If drcConnection.Length > 0 Then
                strConnectionID = drcConnection(0)("ConnectionID")
            End If


            Dim drcConnectionComponent As DataRow() = dtConnectionComponent.Select("ConnectionID=" & strConnectionID & " and ProductID = " & AdvancePaymentItem.ProductID)


            For Each dr As DataRow In drcConnectionComponent
                dr("Price") = AdvancePaymentItem.PriceWithoutVat
                dr("Cost") = 0

                Dim strSaleOrderDetailID As String = dr("SaleOrderDetailID")
                Dim drsSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("SaleOrderDetailID=" & strSaleOrderDetailID)

                For Each drSOD As DataRow In drsSaleOrderDetail
                    drSOD("SellingPrice") = AdvancePaymentItem.PriceWithoutVat
                    drSOD("CostPrice") = AdvancePaymentItem.PriceWithoutVat
                    ' The pre-VAT figure removes TaxRate percent of the gross price. For example,
                    ' Price 120 at TaxRate 20 gives 120 × 0.8 = 96.00, so TotalTax is 24.
                    Dim decBeforeVat As Decimal = Math.Round(AdvancePaymentItem.Price * ((100 - drSOD("TaxRate")) / 100), 2, MidpointRounding.AwayFromZero)
                    drSOD("TotalTax") = AdvancePaymentItem.Price - decBeforeVat
                    ' Total is Quantity times the gross price; for example, 2 × 120 = 240.
                    drSOD("Total") = drSOD("Quantity") * AdvancePaymentItem.Price
                Next

            Next

        Else
            ' A product not yet in the list is added, and its rows then get Cost equal to
            ' PriceWithoutVat.
            Me.AdvancePaymentItems.Add(AdvancePaymentItem)

            Dim drcConnection As DataRow()
            Dim strConnectionID As String
            drcConnection = dtConnection.Select("PhoneNumber = " & AdvancePaymentItem.PhoneNumber)
            If drcConnection.Length > 0 Then
                strConnectionID = drcConnection(0)("ConnectionID")
            End If

            Dim drcConnectionComponent As DataRow() = dtConnectionComponent.Select("ConnectionID=" & strConnectionID & " and ProductID = " & AdvancePaymentItem.ProductID)


            For Each dr As DataRow In drcConnectionComponent
                dr("Price") = AdvancePaymentItem.PriceWithoutVat
                dr("Cost") = AdvancePaymentItem.PriceWithoutVat

                Dim strSaleOrderDetailID As String = dr("SaleOrderDetailID")
                Dim drsSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("SaleOrderDetailID=" & strSaleOrderDetailID)

                For Each drSOD As DataRow In drsSaleOrderDetail
                    drSOD("SellingPrice") = AdvancePaymentItem.PriceWithoutVat
                    drSOD("CostPrice") = AdvancePaymentItem.PriceWithoutVat
                    Dim decBeforeVat As Decimal = Math.Round(AdvancePaymentItem.Price * ((100 - drSOD("TaxRate")) / 100), 2, MidpointRounding.AwayFromZero)
                    drSOD("TotalTax") = AdvancePaymentItem.Price - decBeforeVat
                    drSOD("Total") = drSOD("Quantity") * AdvancePaymentItem.Price
                Next

            Next

        End If

        ' The recalculation runs after either branch so the sale totals reflect the rewritten
        ' rows.
        CalculateTotal()
        CalculateGP()
        InitializeAverageCost()
    End Sub

    ''' <summary>
    ''' chkEmailReciept is checked only if system setting 135 exists and its value converts to True;
    ''' a missing table or row leaves it unchecked.
    ''' </summary>
    Private Sub LoadEmailingSettings()
        Dim dtrEmailSetting As DataRow()
        Dim intCount As Integer
        Dim intIsEnable As Integer

        If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
            intIsEnable = 0
        Else
            dtrEmailSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=135")
            intCount = dtrEmailSetting.Length

            If intCount > 0 Then

                If CBool(dtrEmailSetting(0)("value")) = True Then
                    intIsEnable = 1
                Else
                    intIsEnable = 0
                End If

            Else
                intIsEnable = 0
            End If
        End If

        If intIsEnable <> 0 Then
            chkEmailReciept.Checked = True
        Else
            chkEmailReciept.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Checks, in order, for a blank email, a blank name and an invalid email format. The first
    ''' failure shows a message, opens the relevant part of the panel and returns False.
    ''' </summary>
    Private Function ValidateEmailSettings() As Boolean
        If txtEmail.Text = "" Then
            mCommon.MsgBox("Provide the customer's email address, to email the receipt", MsgBoxStyle.Information, "calritro connect")
            ' Opens the print options band so the email box is visible before it receives focus.
            nbarAdvanced.SetActiveBand(nvbndPrintOptions)
            nvbndPrintOptions.Show()
            flpPrintOptions.Show()
            nvbndPrintOptions.Visible = True
            flpPrintOptions.Visible = True
            nbarAdvanced.Collapsed = False
            txtEmail.Focus()
            Return False
        ElseIf txtCustomerName.Text = "" Then
            mCommon.MsgBox("Provide the customer's name, to email the receipt", MsgBoxStyle.Information, "calritro connect")
            ' A missing name only expands the bar, without switching bands or moving focus.
            nbarAdvanced.Collapsed = False
            Return False
        ElseIf Not Regex.IsMatch(txtEmail.Text, "^(?("")("".+?(?<!\\)""@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9][\-a-z0-9]{0,22}[a-z0-9]))$", RegexOptions.IgnoreCase) Then
            mCommon.MsgBox("Provided email is invalid", MsgBoxStyle.Information, "calritro connect")
            nvbndPrintOptions.Visible = True
            flpPrintOptions.Visible = True
            nbarAdvanced.Collapsed = False
            txtEmail.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub txtEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        If lnklblCustomer.Text = Global.Calritro.View.Common.mCommon.TranslateText("Select", "") Then
            ' Text without "@" is copied whole, because Split then returns a single element.
            txtCustomerName.Text = txtEmail.Text.Split("@"c)(0)
            If Not chkMarketingAllowed.Checked Then chkMarketingAllowed.Checked = True
        End If
    End Sub

    Private Sub txtEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
        If txtCustomerName.Text = "" Then
            ' On leaving the email box, the name is filled from the email only if the user left it
            ' blank.
            txtCustomerName.Text = txtEmail.Text.Split("@"c)(0)
        End If
    End Sub

    ''' <summary>
    ''' Loads the sale order and proceeds only if its first row has a CustomerID above 0. It then
    ''' authenticates the shared service proxy, fetches the customer and mails the invoice to the
    ''' address typed in txtEmail, using the fixed RECIEPT.pdf path under the startup folder.
    ''' </summary>
    Private Sub EmailReciept(ByVal SaleOrderID As Integer, ByVal DSInvoice As DataSet)
        Dim strReceiptFile As String = Application.StartupPath.ToString & "\RECIEPT.pdf"

        Dim dsSaleOrder As DataSet
        Dim intCustomerID As Integer

        dsSaleOrder = Common.oWS.SaleOrderList(SaleOrderID, cSession.DealerCode)

        intCustomerID = dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID")

        If intCustomerID > 0 Then

            Dim oAuth As New ws.cCalritroAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password

            ' This sets the authentication value on the shared Common.oWS proxy, so later calls
            ' through that proxy carry the same credentials.
            Common.oWS.cCalritroAuthenticationValue = oAuth

            Dim dsCustomer As DataSet = Common.oWS.CustomerListAll(intCustomerID, cSession.DealerCode)
            Dim objMailCustomer As New cMail
            If DSInvoice Is Nothing Then
                ' Builds the invoice dataset here if the caller passed none.
                DSInvoice = GetInvoicePrint()
            End If
            ' A copy is added because a DataTable cannot belong to two DataSets at once.
            dsCustomer.Tables.Add(DSInvoice.Tables("tblInvoice").Copy)
            objMailCustomer.Send(EE_EBUSINESS_PROCESS_ID, dsCustomer, False, strReceiptFile, txtEmail.Text, Nothing, "", Nothing, "", True, False, "", False)
        End If

        ' Email fields are kept when the print-and-email option is ticked; otherwise they are
        ' reset whether or not a mail was sent.
        If Not chkPrintEmailInvoice.Checked Then
            Me.ClearEmailSettings()
        End If

    End Sub

    Public Sub ClearEmailSettings()
        ' Restores the default checkbox state from system settings first, then blanks the fields
        ' and shows the name controls again.
        LoadEmailingSettings()
        chkMarketingAllowed.Checked = False
        txtEmail.Text = ""
        txtCustomerName.Text = ""
        txtCustomerName.Visible = True
        lblCustomerName.Visible = True
    End Sub

    ''' <summary>
    ''' Clears both grids, then loads site-wide promotions and, when a customer is attached, that
    ''' customer's promotions. A non-empty CustomerMessage in the first customer row is moved into
    ''' the notes panel. When both panels show, the general grid is resized and the loyalty panel
    ''' placed under it.
    ''' </summary>
    Public Sub FormatAndPopulatePromotions()

        Try


            'remove datasources
            If Not (dgvPromotions.DataSource Is Nothing) Then
                ' The grid is unbound before Rows.Clear, because clearing rows of a bound
                ' DataGridView throws.
                dgvPromotions.DataSource = Nothing
                dgvPromotions.Rows.Clear()
                dgvPromotions.Refresh()
            End If

            If Not (dgvLoyaltyPromotions.DataSource Is Nothing) Then
                dgvLoyaltyPromotions.DataSource = Nothing
                dgvLoyaltyPromotions.Rows.Clear()
                dgvLoyaltyPromotions.Refresh()
            End If

            'load normal promo
            Dim objPromotions As New DataSet
            ' Customer ID 0 and an empty card number request promotions that are not tied to a
            ' customer.
            objPromotions = Common.oWS.LoadPromotions(0, cSession.LogedInSiteID, 0, "", cSession.DealerCode)

            If objPromotions Is Nothing Then pnlPromotions.Visible = False
            ' The returned dataset must contain tblLoyaltyPromotions; an empty table hides the
            ' general panel.
            If objPromotions Is Nothing OrElse objPromotions.Tables("tblLoyaltyPromotions").Rows.Count = 0 Then
                pnlPromotions.Visible = False
            Else
                pnlPromotions.Visible = True
                FormatPromtionGrids(dgvPromotions)
                LoadPromotions(dgvPromotions, objPromotions.Tables("tblLoyaltyPromotions"))
            End If

            'load loyalty promo
            Dim objCustomerPromotions As New DataSet
            If Not drSaleCustomer Is Nothing Then
                ' Customer promotions are requested with the customer's ID and the loyalty card
                ' number, or an empty string if there is none.
                objCustomerPromotions = Common.oWS.LoadPromotions(drSaleCustomer("CustomerID"), cSession.LogedInSiteID, 0, IIf(LoyaltyCardNumber Is Nothing, "", LoyaltyCardNumber), cSession.DealerCode)

                If objCustomerPromotions Is Nothing Then pnlLoyaltyPromotions.Visible = False

                If objCustomerPromotions Is Nothing OrElse objCustomerPromotions.Tables("tblLoyaltyPromotions").Rows.Count = 0 Then
                    pnlLoyaltyPromotions.Visible = False
                    pnlLoyaltyNotes.Visible = False
                Else
                    ' A non-empty message in the first row is shown in the notes panel. That row
                    ' is then deleted so it does not appear in the grid.
                    If objCustomerPromotions.Tables("tblLoyaltyPromotions").Rows(0)("CustomerMessage") = "" Then
                        pnlLoyaltyNotes.Visible = False
                    Else
                        pnlLoyaltyNotes.Visible = True
                        lblLoyaltyNotes.Text = objCustomerPromotions.Tables("tblLoyaltyPromotions").Rows(0)("CustomerMessage")
                        objCustomerPromotions.Tables("tblLoyaltyPromotions").Rows(0).Delete()
                        ' AcceptChanges makes the deletion final, so the Rows.Count check below no
                        ' longer counts the message row.
                        objCustomerPromotions.AcceptChanges()
                    End If

                    ' If no rows remain after the message row is removed, pnlLoyaltyPromotions
                    ' keeps whatever visibility it already had.
                    If objCustomerPromotions.Tables("tblLoyaltyPromotions").Rows.Count > 0 Then
                        pnlLoyaltyPromotions.Visible = True
                        FormatPromtionGrids(dgvLoyaltyPromotions)
                        LoadPromotions(dgvLoyaltyPromotions, objCustomerPromotions.Tables("tblLoyaltyPromotions"))
                    End If
                End If
            Else
                pnlLoyaltyNotes.Visible = False
                pnlLoyaltyPromotions.Visible = False
            End If

            If pnlLoyaltyPromotions.Visible = True AndAlso _
               pnlPromotions.Visible = True Then
                ' With fewer than 5 rows, the general grid shrinks to fit them at the 32 px row
                ' height set by FormatPromtionGrids. For example, 3 rows give a 96 px grid, a 117
                ' px panel and the loyalty panel at y 185. The else branch applies the same
                ' offsets to a fixed 168 px grid: 168 + 21 = 189 and 168 + 89 = 257.
                If dgvPromotions.Rows.Count < 5 Then
                    Dim intRowsHeight As Integer
                    Dim intRowHeight As Integer = dgvPromotions.RowTemplate.Height
                    intRowsHeight = intRowHeight * dgvPromotions.Rows.Count

                    dgvPromotions.Size = New Size(235, intRowsHeight)
                    pnlPromotions.Size = New Size(249, intRowsHeight + 21)
                    pnlLoyaltyPromotions.Location = New Point(3, intRowsHeight + 89)
                Else
                    dgvPromotions.Size = New Size(235, 168)
                    pnlPromotions.Size = New Size(249, 189)
                    pnlLoyaltyPromotions.Location = New Point(3, 257)
                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Resets the grid to two columns, a zero-width ObjectID column and a 220-wide link column for
    ''' PromotionName. It also turns off headers, borders and the add row. AutoGenerateColumns is
    ''' False, so binding in LoadPromotions shows only these columns.
    ''' </summary>
    Public Sub FormatPromtionGrids(ByVal dgvGrid As DataGridView)
        Try
            'clear columns
            dgvGrid.Columns.Clear()
            dgvGrid.AllowUserToAddRows = False
            dgvGrid.AutoGenerateColumns = False
            dgvGrid.EnableHeadersVisualStyles = False
            dgvGrid.RowHeadersVisible = False
            dgvGrid.ColumnHeadersVisible = False
            dgvGrid.MultiSelect = False
            dgvGrid.BorderStyle = BorderStyle.None
            dgvGrid.CellBorderStyle = DataGridViewCellBorderStyle.None
            Dim clrBackColor As Color = Color.FromArgb(216, 234, 246)
            dgvGrid.BackgroundColor = clrBackColor
            Dim dgvCellStyle As New DataGridViewCellStyle With {.Font = New Font("Tahoma", 15, GraphicsUnit.Pixel), .BackColor = clrBackColor}
            dgvGrid.DefaultCellStyle = dgvCellStyle
            ' The 32 px row height must be set before binding, because the layout in
            ' FormatAndPopulatePromotions multiplies by RowTemplate.Height.
            dgvGrid.RowTemplate.Height = 32
            dgvGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvGrid.Columns
                .Add(mCommon.AddDataGridViewColumn("", "ObjectID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "PromotionName", 220, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Binds the table and clears the automatic first-row selection so that no promotion appears
    ''' chosen.
    ''' </summary>
    Private Sub LoadPromotions(ByVal dgvGrid As DataGridView, ByVal dtDataSource As DataTable)
        dgvGrid.DataSource = dtDataSource
        dgvGrid.ClearSelection()
    End Sub

End Class
