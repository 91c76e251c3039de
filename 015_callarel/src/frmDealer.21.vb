' Gathers company, site and tax details for the dealer form, controls the print and stop actions,
' and opens related forms for history, settlement, returns and sale orders. Company and tax data
' come from oWS calls keyed by cSession.DealerCode, and site data comes from cSession.SiteList.
' The company routine also fills the shared field strCompanyVatNo, and the grid selection handler
' sets mIsFreeText, so other code reading those fields sees whatever was last loaded or selected.
' Option Compare Text makes every string comparison in this partial file ignore case, including
' the form name match in lnkAccount_LinkClicked.
Option Compare Text

Imports System.Web
Imports Calritro.View.Common

Partial Public Class frmDealer
    Inherits frmBase

#Region "Variable declaration"


#End Region

#Region "Function to Get Comany Details"
    ''' <summary>
    ''' Fills the three ByRef strings and the strCompanyVatNo field from the first row of
    ''' oWS.CompanyList, turning DBNull columns into "". When no row is returned, all four are set
    ''' to "". If an exception occurs, the caught message is shown and any value not yet assigned
    ''' keeps what the caller passed in. Unlike GetComapnyDetailsForHeader, this routine reads
    ''' FullAddress rather than FullAddressLines.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim drCompany As DataRow
        Dim dsCompany As DataSet
        Try
            dsCompany = oWS.CompanyList(cSession.DealerCode)
            If dsCompany.Tables(0).Rows.Count > 0 Then
                drCompany = dsCompany.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(drCompany.Item("TradingName")), "", drCompany.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompany.Item("FullAddress")), "", drCompany.Item("FullAddress"))
                Registration = IIf(IsDBNull(drCompany.Item("RegisteredName")), "", drCompany.Item("RegisteredName"))
                ' When sites act as companies, the VAT number comes from the logged-in site
                ' instead of the company row.
                If mCommon.ConsiderSiteAsCompany = True Then
                    'We want to get the site's vat registration number for our sites
                    strCompanyVatNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strCompanyVatNo = IIf(IsDBNull(drCompany.Item("VatRegNumber")), "", drCompany.Item("VatRegNumber"))
                End If

            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
                strCompanyVatNo = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Get Site Details"
    ''' <summary>
    ''' Looks up the logged-in site in cSession.SiteList by SiteID and returns its SiteAddressLines,
    ''' or "" when the value is DBNull or the first table is empty. When SiteList is Nothing,
    ''' SiteAddress is not touched. An empty Select result makes drSite(0) throw, and that exception
    ''' goes to the message box.
    ''' </summary>
    Private Sub GetSiteDetails(ByRef SiteAddress As String)
        Try
            Dim drSite() As DataRow
            Dim dsSite As DataSet
            dsSite = cSession.SiteList
            If Not dsSite Is Nothing Then
                If dsSite.Tables(0).Rows.Count > 0 Then
                    ' The filter is built by concatenation, so an ID of 12 gives the expression
                    ' "SiteID =12".
                    drSite = dsSite.Tables(0).Select("SiteID =" & cSession.LogedInSiteID)
                    SiteAddress = IIf(IsDBNull(drSite(0).Item("SiteAddressLines")), "", drSite(0).Item("SiteAddressLines"))
                Else
                    SiteAddress = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Same lookup as GetComapnyDetails, but it reads the FullAddressLines column and leaves
    ''' strCompanyVatNo unchanged.
    ''' </summary>
    Private Sub GetComapnyDetailsForHeader(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim drCompany As DataRow
        Dim dsCompany As DataSet
        Try
            dsCompany = oWS.CompanyList(cSession.DealerCode)
            If dsCompany.Tables(0).Rows.Count > 0 Then
                drCompany = dsCompany.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(drCompany.Item("TradingName")), "", drCompany.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompany.Item("FullAddressLines")), "", drCompany.Item("FullAddressLines"))
                Registration = IIf(IsDBNull(drCompany.Item("RegisteredName")), "", drCompany.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the rate of the logged-in country's default tax group. It loads the country, merges
    ''' the result of TaxGroupList for DefaultTaxGroupID into the same DataSet, and reads Rate from
    ''' the first row of the second table. It returns 0 when the country has no row. It also returns
    ''' 0, the Decimal default for the function result, when an exception is caught.
    ''' </summary>
    Private Function GetVatDetails() As Decimal
        Dim dsTax As DataSet
        Try
            dsTax = oWS.SelectedCountry(cSession.LogedInCountryID, cSession.DealerCode)
            If dsTax.Tables(0).Rows.Count <> 0 Then
                dsTax.Merge(oWS.TaxGroupList(dsTax.Tables(0).Rows(0).Item("DefaultTaxGroupID"), cSession.DealerCode))
                ' Appending "" turns a DBNull Rate into "" so Val gives 0. A Rate of "17.5" gives
                ' 17.5.
                GetVatDetails = Val(dsTax.Tables(1).Rows(0).Item("Rate") & "")
            Else
                GetVatDetails = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs for the row that the CurrencyManager of dvSearchData treats as current. It enables both
    ''' print buttons for payment types 1, 3 and 6, or for type 4 when the payment method is 6. For
    ''' example, type 4 with method 2 disables both buttons.
    ''' </summary>
    Private Sub dgvAccDetail_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If dgvAccDetail.RowCount = 0 Then Exit Sub
            If dvSearchData.Count = 0 Then Exit Sub
            Dim cm As CurrencyManager
            cm = BindingContext.Item(dvSearchData)
            If Val(CType(cm.Current, DataRowView).Item("PaymentTypeID")) = 6 Or _
            Val(CType(cm.Current, DataRowView).Item("PaymentTypeID")) = 1 Or _
            Val(CType(cm.Current, DataRowView).Item("PaymentTypeID")) = 3 Then
                btnPrint.Enabled = True
                tsbPrint.Enabled = True
            ElseIf Val(CType(cm.Current, DataRowView).Item("PaymentTypeID")) = 4 And Val(CType(cm.Current, DataRowView).Item("PaymentMethodID")) = 6 Then
                tsbPrint.Enabled = True
                btnPrint.Enabled = True
            Else
                btnPrint.Enabled = False
                tsbPrint.Enabled = False
            End If
            ' The summary button appears only for payment type 6, and the details button also
            ' needs freeTextonly to be 0. mIsFreeText records any non-zero freeTextonly value for
            ' later use.
            Dim iFreeText As Integer
            Dim PaymentTypeId As Integer
            PaymentTypeId = Val(CType(cm.Current, DataRowView).Item("PaymentTypeID"))
            iFreeText = Val(CType(cm.Current, DataRowView).Item("freeTextonly"))
            mIsFreeText = (iFreeText <> 0)
            If PaymentTypeId = 6 Then
                tsSummary.Visible = True
                If iFreeText = 0 Then tsDetails.Visible = True Else tsDetails.Visible = False
            Else
                tsSummary.Visible = False
                tsDetails.Visible = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Funtion --> Check whether Server and Receipt printers are setup "

    ''' <summary>
    ''' Returns True only when both system setting 82 and setting 83 exist in tblSystemSetting with
    ''' a non-null Value. It stops at the first one that fails. A caught exception leaves the
    ''' Boolean default, False.
    ''' </summary>
    Private Function CheckServerPrinters() As Boolean
        Try
            CheckServerPrinters = False
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value")) Then
                CheckServerPrinters = True
            Else
                CheckServerPrinters = False
                Exit Function
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value")) Then
                CheckServerPrinters = True
            Else
                CheckServerPrinters = False
                Exit Function
            End If
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Checks the printer setting that matches the printing mode: ReceiptPrinter when
    ''' bIsDirectPrinting is False, ComPort when it is True. A blank or missing value asks the user
    ''' whether to open frmSystem. After that modal dialog closes, the same session value is checked
    ''' again, so the result reflects what the user saved there. Declining returns False, as does
    ''' any caught exception.
    ''' </summary>
    Private Function CheckSysPrinters() As Boolean
        Try
            If Not cSession.bIsDirectPrinting Then
                If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = vbYes Then
                        Dim frm As New frmSystem
                        frm.CalritroOwner = Me
                        frm.StartPosition = FormStartPosition.CenterParent
                        frm.ShowDialog()
                        frm.Dispose()
                        If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                            CheckSysPrinters = False
                            Exit Function
                        Else
                            CheckSysPrinters = True
                            Exit Function
                        End If
                    Else : CheckSysPrinters = False : Exit Function
                    End If
                Else : CheckSysPrinters = True : Exit Function
                End If
            Else
                If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = vbYes Then
                        Dim frm As New frmSystem
                        frm.CalritroOwner = Me
                        frm.StartPosition = FormStartPosition.CenterParent
                        frm.ShowDialog()
                        frm.Dispose()
                        If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                            CheckSysPrinters = False
                            Exit Function
                        Else
                            CheckSysPrinters = True
                            Exit Function
                        End If
                    Else : CheckSysPrinters = False : Exit Function
                    End If
                Else : CheckSysPrinters = True : Exit Function
                End If
            End If
        Catch exp As Exception
            mCommon.MsgBox(exp.Message & exp.StackTrace, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function


    ''' <summary>
    ''' Onstop decides which right is checked: RemoveStopCode when a stop is set, AddStop otherwise.
    ''' Only the remove path tells the user when the right is missing. UpdateStopStatus runs only if
    ''' bCancelOnStop is False once ShowStopForm has returned.
    ''' </summary>
    Private Sub tsSplitbtnStop_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSplitbtnStop.ButtonClick
        If Onstop Then
            If frmUserRightsValidate.VerifyUserRight(SetUpScreenRight.RemoveStopCode, UserAccessLevelEnum.AllowAddEdit, cSession.LogedInEmployeeID, True) Then
                Call ShowStopForm()

                If Not bCancelOnStop Then UpdateStopStatus()

            Else

                mCommon.MsgBox("You don't have rights to remove stop", MsgBoxStyle.Information, "calritro connect")
            End If
        Else

            If frmUserRightsValidate.VerifyUserRight(SetUpScreenRight.AddStop, UserAccessLevelEnum.AllowAddEdit, cSession.LogedInEmployeeID, True) Then
                Call ShowStopForm()

                If Not bCancelOnStop Then UpdateStopStatus()

            End If
        End If
    End Sub

#Region "Button  event --> Click --> tsMenu1"
    ''' <summary>
    ''' Shows the history list for miDealerID as a modal dialog and disposes of it when the dialog
    ''' closes.
    ''' </summary>
    Private Sub tsMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenu1.Click
        Dim frmHistory As New frmDealerHistoryList
        frmHistory.CalritroOwner = Me
        frmHistory.StartPosition = FormStartPosition.CenterScreen
        frmHistory.DealerID = miDealerID
        frmHistory.ShowDialog()
        frmHistory.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' The credit limit box stays read-only until the user passes the UpdateCreditLimit right
    ''' check. A white background then marks it as editable.
    ''' </summary>
    Private Sub btnAllowEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEdit.Click
        If frmUserRightsValidate.VerifyUserRight(SetUpScreenRight.UpdateCreditLimit, UserAccessLevelEnum.AllowAddEdit, cSession.LogedInEmployeeID, True) = True Then
            txtCreditLimit.ReadOnly = False
            txtCreditLimit.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Adds up every account detail row for miDealerID; the 1800 dates are passed for both date
    ''' arguments. Payment types 1, 2 and 3 add CreditAmount, or minus DebitAmount when CreditAmount
    ''' is 0. Types 4 and 6 add minus DebitAmount, or CreditAmount when DebitAmount is 0. Other
    ''' types are skipped. Example: a type 1 row with debit 50 plus a type 6 row with debit 100
    ''' gives -50 + -100 = -150. There is no Try block, so service errors reach the caller.
    ''' </summary>
    Private Function GetAccountBalance() As Decimal
        Dim dsAccDetail As DataSet
        Dim drAccDet As DataRow
        Dim CreditBalance, DebitBalance As Decimal
        Dim dRowSate As Double
        dsAccDetail = oWS.CustomerAccountDetailSelect(miDealerID, CDate("01/01/1800"), CDate("01/01/1800"), False, False, False, cSession.DealerCode)
        For Each drAccDet In dsAccDetail.Tables(0).Rows
            dRowSate = Val(drAccDet.Item("PaymentTypeID"))
            If dRowSate = 1 Or dRowSate = 3 Or dRowSate = 2 Then
                CreditBalance = CDec(CreditBalance + IIf(Val(drAccDet.Item("CreditAmount") & "") = 0, (Val(drAccDet.Item("DebitAmount") & "") * (-1)), Val(drAccDet.Item("CreditAmount") & "")))
            ElseIf dRowSate = 6 Or dRowSate = 4 Then
                DebitBalance = CDec(DebitBalance + IIf(Val(drAccDet.Item("DebitAmount") & "") = 0, (Val(drAccDet.Item("CreditAmount") & "")), (Val(drAccDet.Item("DebitAmount") & "") * (-1))))
            Else

            End If

        Next
        GetAccountBalance = DebitBalance + CreditBalance
    End Function


    ''' <summary>
    ''' Does nothing while miDealerID equals its default value. It refuses to open a second
    ''' settlement form if one is already owned by this form owner's owner, matching by form Name.
    ''' Otherwise it fetches the customer row through DealerListForSale, using the CustomerID from
    ''' the first row of mdsDealer, and opens the settlement form modally for this account.
    ''' </summary>
    Private Sub lnkAccount_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAccount.LinkClicked
        If miDealerID <> Nothing Then
            Dim bIsThere As Boolean = False

            For Each Owner As Form In CType(Me.CalritroOwner, frmBase).CalritroOwner.OwnedForms
                If frmSettleStandedInvoice.Name = Owner.Name Then
                    mCommon.MsgBox("Please close '" & Owner.Text & "' to use this option.", MsgBoxStyle.Information, "calritro connect")
                    bIsThere = True
                    Exit Sub
                End If
            Next

            Dim frmSettle As New frmSettleStandedInvoice
            frmSettle.CalritroOwner = Me
            frmSettle.FromCustomerScreen = True
            Dim dr As DataRow
            ' Takes row 0 of tblCustomerSearch without a count check, so this needs the customer
            ' to be returned.
            dr = oWS.DealerListForSale(mdsDealer.Tables(0).Rows(0).Item("CustomerID"), cSession.DealerCode).Tables("tblCustomerSearch").Rows(0)
            frmSettle.Customer = dr
            frmSettle.SetCustomerAccount = miDealerID
            frmSettle.ShowDialog()
            frmSettle.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Copies the typed credit limit into the Amount of txtCreditLimt. Val gives 0 for empty or
    ''' non-numeric text.
    ''' </summary>
    Private Sub txtCreditLimit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCreditLimit.TextChanged
        txtCreditLimt.Amount = Val(Me.txtCreditLimit.Text & "")
    End Sub

    ''' <summary>
    ''' The account balance is always the sum of the sales and purchase ledger amounts, recalculated
    ''' when either one changes.
    ''' </summary>
    Private Sub txtSalesLedgerBalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesLedgerBalance.TextChanged
        txtAccountBalance.Amount = txtSalesLedgerBalance.Amount + txtPurchesLedgerBalance.Amount
    End Sub

    Private Sub txtPurchesLedgerBalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchesLedgerBalance.TextChanged
        txtAccountBalance.Amount = txtSalesLedgerBalance.Amount + txtPurchesLedgerBalance.Amount
    End Sub

    ''' <summary>
    ''' A negative balance shows in green, and zero or positive shows in red. For example, sales 200
    ''' plus purchases -350 gives -150, which is green.
    ''' </summary>
    Private Sub txtAccountBalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountBalance.TextChanged
        If txtAccountBalance.Amount < 0 Then
            txtAccountBalance.ForeColor = Color.Green
        Else
            txtAccountBalance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Opens the order in the current history row. Rows with both a sale order ID and a return ID
    ''' open the dealer return form, and the rest open the sale form for the row's channel. A DBNull
    ''' DealerReturnID counts as 0.
    ''' </summary>
    Private Sub dgvOrderHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOrderHistory.DoubleClick
        If dgvOrderHistory.Rows.Count > 0 Then
            Dim cm As CurrencyManager
            Dim SaleOrderChannel As SaleOrderChannel
            Dim DealerReturnID, SaleOrderID As Int32
            cm = BindingContext.Item(mdsOrderDetails.Tables(0).DefaultView)
            SaleOrderID = dgvOrderHistory.CurrentRow.Cells("SaleorderID").Value
            DealerReturnID = IIf(IsDBNull(dgvOrderHistory.CurrentRow.Cells("DealerReturnID").Value), 0, dgvOrderHistory.CurrentRow.Cells("DealerReturnID").Value)
            SaleOrderChannel = dgvOrderHistory.CurrentRow.Cells("ChannelID").Value

            ' Opening is blocked while sales data is being refreshed. It is also blocked without a
            ' message when any sale or return form is already loaded.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmDealerReturn") Then
                Exit Sub
            End If

            If SaleOrderID > 0 And DealerReturnID > 0 Then
                Dim ScrID As mCommon.SetUpScreenRight = SetUpScreenRight.DealerReturn
                If Not EmployeeAccessPermited(ScrID, True) Then Exit Sub

                ' Shown non-modally, with this form's owner as its owner rather than this form.
                Dim frmDealerReturn As New frmDealerReturn
                frmDealerReturn.SetDealerReturn = DealerReturnID
                frmDealerReturn.CalritroOwner = Me.CalritroOwner
                frmDealerReturn.StartPosition = FormStartPosition.CenterParent
                frmDealerReturn.Show()
            Else
                ' The first Select picks the access right for the channel. Retail gets a right
                ' here but has no case in the form Select below, so a Retail row passes the access
                ' check, leaves frmSale as Nothing and opens nothing.
                Dim scr As mCommon.SaleScreenRight
                Select Case SaleOrderChannel
                    Case SaleOrderChannel.ExternalCallCentre
                        scr = SaleScreenRight.ExternalCallCentre
                    Case SaleOrderChannel.CallCentre
                        scr = SaleScreenRight.CallCentre

                    Case SaleOrderChannel.Retail
                        scr = SaleScreenRight.Retail

                    Case SaleOrderChannel.B2B
                        scr = SaleScreenRight.B2B
                    Case SaleOrderChannel.Distribution
                        scr = SaleScreenRight.Distribution
                End Select

                If Not EmployeeAccessPermited(scr, True) Then Exit Sub

                Dim frmSale As frmSaleBase
                Select Case SaleOrderChannel
                    Case SaleOrderChannel.ExternalCallCentre
                        frmSale = New frmSaleExternalCallCentre
                    Case SaleOrderChannel.CallCentre
                        frmSale = New frmSaleCallCentre
                    Case SaleOrderChannel.B2B
                        frmSale = New frmSaleB2B
                    Case SaleOrderChannel.Distribution
                        frmSale = New frmSaleDistribution

                End Select
                If frmSale Is Nothing Then Exit Sub

                frmSale.SaleOrderID = SaleOrderID
                frmSale.CalritroOwner = Me.CalritroOwner
                frmSale.StartPosition = FormStartPosition.CenterParent
                frmSale.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the grid's current network row after a Yes confirmation, using the CurrencyManager
    ''' bound to the grid's DataSource. DataRowView.Delete marks the underlying row as deleted in
    ''' its table; nothing else is written from here.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim cm As CurrencyManager
        Dim dr As DataRowView
        Try
            If dgvDealerNetworks.RowCount = 0 Then Exit Sub
            cm = BindingContext.Item(dgvDealerNetworks.DataSource)
            dr = cm.Current
            If (MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then dr.Delete()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
