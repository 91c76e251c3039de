' Part of the customer history form: it fills a late-bound report object with company, customer,
' period and balance parameters, closes the form, and opens a sale search for the current
' customer. SetCommonParameterValues reads session company data and system settings together with
' the form's labels, date controls and loaded summary object, so that summary must be loaded
' before it is called. Any error is shown in a message box instead of being rethrown.
Imports System.Windows.Forms
Imports Calritro.View.Common.mCommon
Imports System.Drawing.Image
Imports Calritro.View.Common

Partial Public Class frmCustomerHistory
    Inherits frmBase

#Region "Variables/Constants"
#End Region

#Region "Properties"
    ''' <summary>
    ''' Explicit numbers fix each section's integer value, 0 through 4.
    ''' </summary>
    Public Enum DetailType
        Orders = 0
        Connections = 1
        Invoices = 2
        Activites = 3
        Campaigns = 4
    End Enum
#End Region

#Region "Functions Subroutines"
    ' Sets values to the Bare-Bone Common Reports
    Private Function SetCommonParameterValues(ByVal obReport As Object)
        ' Every step runs inside one Try, so a failure at any point skips all remaining
        ' parameters.
        Try

            Dim strCompanyName As String
            Dim strCompanyAddress As String
            Dim strTIN As String = ""
            Dim strCompanyTelNo As String
            Dim iCurrencyRoundOffLevel As Integer
            Dim strPeriod As String
            Dim drCompanyLogo As DataRow
            Dim strCompanyRegNumber As String
            Dim strVatRegNumber As String

            GetComapnyDetails(strCompanyName, strCompanyAddress, strCompanyTelNo)
            ' The flag only records whether a setting row with ID 6 exists; when it does, that
            ' row's Value becomes the rounding level, otherwise the level is 1.
            Dim bIsConsiderSiteAsCompany As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0

            If bIsConsiderSiteAsCompany = True Then
                iCurrencyRoundOffLevel = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            Else
                iCurrencyRoundOffLevel = 1
            End If
            ' A stored zero is also turned into 1, so the level is never 0.
            If iCurrencyRoundOffLevel = 0 Then
                iCurrencyRoundOffLevel = 1
            End If

            ' Without a company row, both registration numbers become empty strings; DBNull
            ' columns are turned into empty strings as well.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                drCompanyLogo = cSession.CompanyData.Tables(0).Rows(0)
                strCompanyRegNumber = IIf(IsDBNull(drCompanyLogo("CompanyRegNumber")), "", drCompanyLogo("CompanyRegNumber"))
                ' When sites count as companies, the VAT number comes from the logged-in site
                ' rather than the company row.
                If mCommon.ConsiderSiteAsCompany() = True Then
                    strVatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatRegNumber = IIf(IsDBNull(drCompanyLogo("VatRegNumber")), "", drCompanyLogo("VatRegNumber"))
                End If
            Else
                strCompanyRegNumber = ""
                strVatRegNumber = ""
            End If

            strPeriod = ""
            If rbLast.Checked Then
                ' The day count is the first space-separated word of the combo text, so "30 Days"
                ' gives 30; text that does not start with an integer throws and ends in the error
                ' message.
                Dim iLastDays As Integer = Integer.Parse((cboLastDays.Text.Split(" "c)(0)))
                ' The range runs from today minus that many days to the last second of today,
                ' which still formats as today's date; with 30, the start is 30 days before today.
                strPeriod = TranslateText("Last", "") & " " & cboLastDays.Text & " (" & DateTime.Now.Date.AddDays(-iLastDays).ToString("dd/MMM/yyyy") & " - " & DateTime.Now.Date.AddDays(1).AddSeconds(-1).ToString("dd/MMM/yyyy") & ")"
            Else
                strPeriod = TranslateText("From", "") & " " & dtpDateFrom.Value.ToString("dd/MMM/yyyy") & "   " & TranslateText("To", "") & " " & dtpDateTo.Value.ToString("dd/MMM/yyyy")
            End If
            ' Sets the Common Report Parameters
            ' Company Logo
            obReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            obReport.SetParameterValue("CompanyName", strCompanyName)
            obReport.SetParameterValue("CompanyAddress", strCompanyAddress)
            ' Both numbers are combined into one labelled line in a single parameter.
            obReport.SetParameterValue("Vat&CompanyRegistrationNumber", "VAT Number : " & strVatRegNumber & " Registration Number : " & strCompanyRegNumber)
            obReport.SetParameterValue("Customer", lnklblCustomer.Text)
            obReport.SetParameterValue("CustomerAddress", lblAddressLine.Text)
            obReport.SetParameterValue("Period", strPeriod)
            obReport.SetParameterValue("CurrencySymbol", cSession.CurrencySymbol)
            obReport.SetParameterValue("SystemRegisteredDate", lblSystemRegisteredDate.Text)
            obReport.SetParameterValue("PhoneNo", lblPhone.Text)
            obReport.SetParameterValue("MobileNo", lblMobile.Text)
            obReport.SetParameterValue("Email", lblEmail.Text)
            ' These values come from the loaded summary; if it is Nothing, this throws and no
            ' report is returned.
            obReport.SetParameterValue("AccountBalance", obCustomerHistorySummaryLoaded.AccountBalance.ToString())
            obReport.SetParameterValue("CashBackBalance", obCustomerHistorySummaryLoaded.CashBackBalance.ToString())
            obReport.SetParameterValue("KitFundBalance", obCustomerHistorySummaryLoaded.KitFundBalance.ToString())
            obReport.SetParameterValue("TotalGP", obCustomerHistorySummaryLoaded.TotalGP.ToString())
            obReport.SetParameterValue("TotalExpectedCommission", obCustomerHistorySummaryLoaded.TotalExpectedCommission.ToString())
            obReport.SetParameterValue("TotalReceivedCommission", obCustomerHistorySummaryLoaded.TotalReceivedCommission.ToString())
            ' IsShowGP gets the negation of bDisplayGP, so it is True exactly when bDisplayGP is
            ' False.
            obReport.SetParameterValue("IsShowGP", Not bDisplayGP)
            ' Returns the same object that was passed in, now carrying every parameter.
            Return obReport

        Catch ex As Exception
            ' After the message the function ends without a Return, so the caller receives
            ' Nothing.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tsSplitbtnStop_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSplitbtnStop.ButtonClick
        Try
            ' Opens a non-modal sale search over all channels for the current customer ID, with
            ' this form set as its CalritroOwner.
            Dim frmSearch As New frmSaleSearchForChannels(miCustomerID, mCommon.SaleOrderChannel.All)
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterScreen
            frmSearch.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
