' Builds and shows a dealer account statement as a Crystal report. A system setting picks one of
' two report layouts, and further settings control the criteria and whether the credit limit is
' hidden. Company details, form values and the first row of the passed data set fill a 24-slot
' parameter array. The data and a logo subreport are then bound and the viewer is shown modally.
' Form-level values such as CreditLimit, AccountCode and the balances are read as they stand when
' the method is called, and Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Drawing.Printing

Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmDealerPayments
	Inherits frmBase

	''' <summary>
	''' Table 0 of ReportData must hold at least one row, because Rows(0) supplies the customer
	''' address, the currency ID and possibly the currency symbol; an empty table throws, and the
	''' Catch below reports the error in a message box.
	''' </summary>
	Private Sub ViewAccountStatement(ByVal ReportData As DataSet, Optional ByVal DonotEmail As Boolean = False)
		' Typed as Object, so SetDataSource, OpenSubreport and ParameterFields are late-bound
		' calls that both layout classes must answer by the same names.
		Dim objReportDocument As Object = Nothing
		Dim frmReportView As frmReportViewer = Nothing
		Try
			'If the accountstatements need to be shown based on an alternate format (depending on the selection made in system settings by the enduser)
			Dim blnAlternateFormat As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=108").Length > 0
			' If setting 108 is absent, miAccountStatementAlternateFormat keeps whatever value the
			' form field already holds.
			If blnAlternateFormat Then
				miAccountStatementAlternateFormat = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=108")(0).Item("Value"))
			End If
			' Only the value 1 selects rptAccountStatment; a setting of 2, or any other value,
			' selects the alternate layout.
			If miAccountStatementAlternateFormat = 1 Then
				objReportDocument = New rptAccountStatment()
			Else
				objReportDocument = New rptAccountStatmentAternateFormat1()
			End If
			frmReportView = New frmReportViewer
			' VB array bounds are inclusive, so (23) gives 24 slots, indexed 0 to 23.
			Dim pdvParams() As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue(23) {}
			Dim strSelection As String = ""
			Dim strCompanyName, strCompAddress, strCompTel As String
			Dim mCriteria As Integer
			GetComapnyDetails(strCompanyName, strCompAddress, strCompTel)
			If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
				mCriteria = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value"))
			Else
				mCriteria = 1
			End If
			' A missing setting 6 and a stored 0 both end up as criteria 1.
			If mCriteria = 0 Then
				mCriteria = 1
			End If

			Dim stCompanyRegNumber As String
			Dim stCompanyVatNumber As String

			If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
				Dim dr As DataRow
				dr = cSession.CompanyData.Tables(0).Rows(0)
				' IIf evaluates both branches, and the Object it returns is converted to String on
				' assignment, so a DBNull column becomes an empty string.
				stCompanyRegNumber = IIf(IsDBNull(dr.Item("CompanyRegNumber")), "", dr.Item("CompanyRegNumber"))
				' When sites are treated as companies, the VAT number comes from the logged-in
				' site rather than from the company row.
				If mCommon.ConsiderSiteAsCompany Then
					stCompanyVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
				Else
					stCompanyVatNumber = IIf(IsDBNull(dr.Item("VatRegNumber")), "", dr.Item("VatRegNumber"))
				End If
			Else
				stCompanyRegNumber = ""
				stCompanyVatNumber = ""
			End If

			pdvParams(0) = New ParameterDiscreteValue
			pdvParams(1) = New ParameterDiscreteValue
			pdvParams(2) = New ParameterDiscreteValue
			pdvParams(3) = New ParameterDiscreteValue
			pdvParams(4) = New ParameterDiscreteValue
			pdvParams(5) = New ParameterDiscreteValue
			pdvParams(6) = New ParameterDiscreteValue
			pdvParams(7) = New ParameterDiscreteValue
			pdvParams(8) = New ParameterDiscreteValue
			pdvParams(9) = New ParameterDiscreteValue
			pdvParams(10) = New ParameterDiscreteValue
			pdvParams(11) = New ParameterDiscreteValue
			pdvParams(12) = New ParameterDiscreteValue
			pdvParams(13) = New ParameterDiscreteValue
			pdvParams(14) = New ParameterDiscreteValue
			pdvParams(15) = New ParameterDiscreteValue
			pdvParams(16) = New ParameterDiscreteValue
			pdvParams(17) = New ParameterDiscreteValue
			pdvParams(18) = New ParameterDiscreteValue
			pdvParams(19) = New ParameterDiscreteValue
			pdvParams(20) = New ParameterDiscreteValue
			pdvParams(21) = New ParameterDiscreteValue
			pdvParams(22) = New ParameterDiscreteValue
			' Slot 22 feeds IsHideCreditLimit and defaults to False unless setting 109 supplies a
			' boolean.
			pdvParams(22).Value = False
			If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109").Length > 0 Then
				pdvParams(22).Value = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109")(0).Item("Value"))
			End If
			pdvParams(23) = New ParameterDiscreteValue

			pdvParams(0).Value = strCompanyName
			pdvParams(1).Value = strCompAddress
			pdvParams(2).Value = strCompTel + "    " + strCompAddress
			' The statement starts the day after fromDate; for example, a fromDate of 31 March
			' gives a DateFrom of 1 April.
			pdvParams(3).Value = fromDate.AddDays(1)
			pdvParams(4).Value = dtpCutOffDate.Value
			' The cut-off date fills two slots, which are bound to the ToDate and CutOffDate
			' parameters respectively.
			pdvParams(15).Value = dtpCutOffDate.Value
			' When printing in the customer's currency, the symbol comes from the statement data
			' rather than from the session.
			If chkPrintInCurtomerCurrency.Checked = True Then
				pdvParams(5).Value = ReportData.Tables(0).Rows(0).Item("CurrencySymbol")
			Else
				pdvParams(5).Value = cSession.CurrencySymbol
			End If


			pdvParams(6).Value = stCompanyVatNumber
			pdvParams(7).Value = CreditLimit
			pdvParams(8).Value = 0
			pdvParams(9).Value = AccountCode
			pdvParams(10).Value = SalesLedgerBalance
			pdvParams(11).Value = PurchLedgerBalance
			pdvParams(12).Value = OutstandingBalance
			pdvParams(13).Value = CustomerDisplayName      'customer's Name
			pdvParams(16).Value = CalculateClosingBalance
			pdvParams(17).Value = mClosingBalance
			pdvParams(18).Value = ReportData.Tables(0).Rows(0).Item("CustomerAddress")
			pdvParams(19).Value = ComAddress
			' IsFCcustomer is True whenever the statement row's currency differs from the session
			' currency.
			If Not cSession.CurrencyID = ReportData.Tables(0).Rows(0).Item("CurrencyID") Then
				pdvParams(20).Value = True
			Else
				pdvParams(20).Value = False
			End If
			pdvParams(21).Value = False

			pdvParams(23).Value = "VAT Number : " & stCompanyVatNumber & " Registration Number : " & stCompanyRegNumber

			strSelection = "All"
			pdvParams(14).Value = strSelection


			Dim dsAccountStatementData As DataSet = ReportData


			' Table 0 drives the main report, and the logo subreport, opened by its file name, is
			' bound to the company table.
			objReportDocument.SetDataSource(dsAccountStatementData.Tables(0))

			objReportDocument.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

			' Each parameter name added below must match a parameter defined in whichever layout
			' was created above.
			frmReportView.crvReport.ReportSource = objReportDocument

			objReportDocument.ParameterFields("CreditLimit").CurrentValues.Add(pdvParams(7))
			objReportDocument.ParameterFields("CustomerAccountBalance").CurrentValues.Add(pdvParams(8))
			objReportDocument.ParameterFields("SalesLeadgerBalance").CurrentValues.Add(pdvParams(10))
			objReportDocument.ParameterFields("PurchLedgerBalance").CurrentValues.Add(pdvParams(11))
			objReportDocument.ParameterFields("OutStandingPaymentReceive").CurrentValues.Add(pdvParams(12))
			objReportDocument.ParameterFields("Dealer").CurrentValues.Add(pdvParams(13))

			objReportDocument.ParameterFields("DateFrom").CurrentValues.Add(pdvParams(3))
			objReportDocument.ParameterFields("CutOffDate").CurrentValues.Add(pdvParams(15))
			objReportDocument.ParameterFields("ToDate").CurrentValues.Add(pdvParams(4))
			objReportDocument.ParameterFields("AccountCode").CurrentValues.Add(pdvParams(9))
			objReportDocument.ParameterFields("CurrencySymbol").CurrentValues.Add(pdvParams(5))
			objReportDocument.ParameterFields("Criteria").CurrentValues.Add(pdvParams(14))
			objReportDocument.ParameterFields("CalculateClosingBalance").CurrentValues.Add(pdvParams(16))
			objReportDocument.ParameterFields("ClosingBalance").CurrentValues.Add(pdvParams(17))
			objReportDocument.ParameterFields("CustomerAddress").CurrentValues.Add(pdvParams(18))

			objReportDocument.ParameterFields("CompanyName").CurrentValues.Add(pdvParams(0))
			objReportDocument.ParameterFields("CompanyAddress").CurrentValues.Add(pdvParams(19))
			objReportDocument.ParameterFields("IsFCcustomer").CurrentValues.Add(pdvParams(20))
			objReportDocument.ParameterFields("bShowOutStandingAmount").CurrentValues.Add(pdvParams(21))
			objReportDocument.ParameterFields("IsHideCreditLimit").CurrentValues.Add(pdvParams(22))
			objReportDocument.ParameterFields("Vat&CompanyRegistrationNumber").CurrentValues.Add(pdvParams(23))

			' ShowDialog blocks until the user closes the viewer; the Finally block also releases
			' the viewer when an exception skips this line.
			frmReportView.ShowDialog()
			frmReportView.Dispose()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			If frmReportView IsNot Nothing Then
				frmReportView.Dispose()
			End If
			If objReportDocument IsNot Nothing Then
				' Close releases the report's engine resources before Dispose frees the object.
				objReportDocument.Close()
				objReportDocument.Dispose()
			End If
		End Try

	End Sub

End Class
