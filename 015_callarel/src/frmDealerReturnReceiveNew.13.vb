' Prints a dealer return pick list straight to a printer, and fills the form's courier, despatch,
' location, bin and bulk combo boxes from datasets already loaded on the form. PrintPickListReport
' takes its return and sale order values from the first rows of dsDealerReturnReceive. It looks up
' the dealer through oWS.CustomerList and takes company details from cSession, then binds all of
' these as Crystal report parameters. BindLookup needs dsCourier, dsDespatchMethod, dsLocation and
' dtBin to be loaded before it runs. Both methods report errors in a message box and do not
' rethrow, so callers cannot tell that a step failed.
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports System.Data.SqlClient
Imports Calritro.Reports
Imports Calritro.View

Imports System.Threading.Thread
Imports System.Windows.Forms
Imports callarel.mCommon

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

#Region "Variables"
#End Region

#Region "Print Picklist"
    ''' <summary>
    ''' The first table of ReportDataX feeds the main report. The method returns quietly when no
    ''' dealer return data is loaded.
    ''' </summary>
    Private Sub PrintPickListReport(ByVal ReportDataX As DataSet)

        Try
            Dim rptPickListX As New rptPickListReport
            Dim frmReport As New frmReportViewer
            ' Only slots 0 to 14 are created and bound. Each index pairs with one named report
            ' parameter in the ParameterFields calls further down.
            Dim Picklistparam(19) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim LoggedinUserName As String
            Dim DealerName As String = ""
            Dim sGRANo As String
            Dim sRONo As String
            Dim iDealerID As Integer
            Dim dsDealerDetails As DataSet
            Dim bShowBinBulk As Boolean = Me.bShowBinBulk

            Dim dsTemp As New DataSet

            ' Tables.Count > 0 does not ensure that tblDealerReturn or tblSaleOrder exist or have
            ' rows. A missing table or row throws, and the Catch below shows the error.
            If Not dsDealerReturnReceive Is Nothing AndAlso dsDealerReturnReceive.Tables.Count > 0 Then
                sGRANo = dsDealerReturnReceive.Tables("tblDealerReturn").Rows(0).Item("Granumber").ToString
                sRONo = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("SaleOrderRef").ToString
                ' The ID goes through ToString and CInt, so a blank or non-numeric DealerID throws
                ' here.
                iDealerID = CInt(dsDealerReturnReceive.Tables("tblDealerReturn").Rows(0).Item("DealerID").ToString)

            Else
                Exit Sub
            End If

            dsDealerDetails = New DataSet
            ' Row 0 of the first returned table later supplies the DealerRef and DealerName
            ' parameters.
            dsDealerDetails = oWS.CustomerList(iDealerID, cSession.DealerCode)

            ' Zero copies is written back to the form field as 1, so later prints also use 1.
            ' Negative values are not adjusted here.
            If iNumberofCopies = 0 Then
                iNumberofCopies = 1
            End If

            ' When no employee data is present, LoggedinUserName stays Nothing, and both PickedBy
            ' and CheckedBy receive it.
            If Not cSession.EmployeeData Is Nothing Then
                If cSession.EmployeeData.Tables.Count > 0 Then
                    LoggedinUserName = cSession.EmployeeData.Tables.Item(0).Rows(0).Item("FullName")
                End If
            End If

            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drCompany As DataRow
                drCompany = cSession.CompanyData.Tables(0).Rows(0)

                ' A DBNull registration number becomes an empty string. These values are also
                ' stored in form fields, not just used locally.
                sCompanyRegNumber = IIf(IsDBNull(drCompany("CompanyRegNumber")), "", drCompany("CompanyRegNumber"))

                ' When the site counts as the company, the VAT number comes from the logged-in
                ' site and not from the company row.
                If mCommon.ConsiderSiteAsCompany() Then
                    sVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatNumber = IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber"))
                End If
            Else
                ' With no company row, both numbers print blank instead of keeping earlier values.
                sCompanyRegNumber = ""
                sVatNumber = ""
            End If

            Picklistparam(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(11) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(12) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(13) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Picklistparam(14) = New CrystalDecisions.Shared.ParameterDiscreteValue

            Picklistparam(0).Value = sCompanyName
            Picklistparam(1).Value = sCompanyAddress
            ' Joins registration and address with four spaces. For example, "Reg 123" and "1 High
            ' St" give "Reg 123    1 High St".
            Picklistparam(2).Value = sRegistration & "    " & sCompanyAddress
            Picklistparam(3).Value = cSession.CurrencySymbol
            Picklistparam(4).Value = sVatNumber
            Picklistparam(5).Value = sCompanyRegNumber
            Picklistparam(6).Value = sGRANo
            Picklistparam(7).Value = sRONo
            Picklistparam(8).Value = dsDealerDetails.Tables(0).Rows(0).Item("CustomerReference")
            Picklistparam(9).Value = dsDealerDetails.Tables(0).Rows(0).Item("OrganisationName")
            Picklistparam(10).Value = LoggedinUserName
            ' Today carries a midnight time, and the same user and date are used for both the
            ' picked and the checked fields.
            Picklistparam(11).Value = System.DateTime.Today
            Picklistparam(12).Value = LoggedinUserName
            Picklistparam(13).Value = System.DateTime.Today
            Picklistparam(14).Value = bShowBinBulk

            ' dsTemp refers to the caller's dataset, and only its first table reaches the report.
            dsTemp = ReportDataX
            rptPickListX.SetDataSource(dsTemp.Tables(0))
            ' The logo subreport is found by its file name and bound to the session company table.
            ' That name must match the subreport inside the report.
            rptPickListX.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            ' The viewer form is given the report but is never shown. It is only disposed of after
            ' printing.
            frmReport.crvReport.ReportSource = rptPickListX

            ' Each name must match a parameter defined in the report, and each array index must
            ' stay paired with the right name.
            rptPickListX.ParameterFields("CompanyName").CurrentValues.Add(Picklistparam(0))
            rptPickListX.ParameterFields("CompanyAddress").CurrentValues.Add(Picklistparam(1))
            rptPickListX.ParameterFields("CompanyRegistration").CurrentValues.Add(Picklistparam(2))
            rptPickListX.ParameterFields("CurrencySymbol").CurrentValues.Add(Picklistparam(3))
            rptPickListX.ParameterFields("VatRegNumber").CurrentValues.Add(Picklistparam(4))
            rptPickListX.ParameterFields("CompanyRegNumber").CurrentValues.Add(Picklistparam(5))

            rptPickListX.ParameterFields("GRANo").CurrentValues.Add(Picklistparam(6))
            rptPickListX.ParameterFields("RONo").CurrentValues.Add(Picklistparam(7))
            rptPickListX.ParameterFields("DealerRef").CurrentValues.Add(Picklistparam(8))
            rptPickListX.ParameterFields("DealerName").CurrentValues.Add(Picklistparam(9))
            rptPickListX.ParameterFields("PickedBy").CurrentValues.Add(Picklistparam(10))
            rptPickListX.ParameterFields("PickedDate").CurrentValues.Add(Picklistparam(11))
            rptPickListX.ParameterFields("CheckedBy").CurrentValues.Add(Picklistparam(12))
            rptPickListX.ParameterFields("CheckedDate").CurrentValues.Add(Picklistparam(13))
            rptPickListX.ParameterFields("bShowBinBulk").CurrentValues.Add(Picklistparam(14))

            ' Runs after the data and parameters are set and before printing, so the sizing
            ' applies to the printed output.
            SetImageSize(rptPickListX)

            rptPickListX.PrintOptions.PrinterName = cSession.PickListPrinter
            rptPickListX.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            ' This prints the configured number of copies, collated, with start and end page 0,
            ' which means all pages. It goes straight to the session pick list printer with no preview.
            rptPickListX.PrintToPrinter(iNumberofCopies, True, 0, 0)
            rptPickListX.Close()
            rptPickListX.Dispose()
            frmReport.Dispose()

        Catch exp As Exception
            ' The user sees the message, but the caller gets no sign that printing failed.
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Bind Lookups"
    ''' <summary>
    ''' A combo is bound only when its dataset exists and holds the expected table; otherwise it
    ''' keeps its current binding. SelectedValue = 0 picks the item whose value member is 0, if
    ''' there is one.
    ''' </summary>
    Private Sub BindLookup()
        Try
            If Not dsCourier Is Nothing AndAlso dsCourier.Tables.Contains("tblCourier") = True Then

                With cmbCourier
                    .DisplayMember = "Name"
                    .ValueMember = "SupplierID"
                    .DataSource = dsCourier.Tables("tblCourier")
                    .SelectedValue = 0
                End With
            End If


            If Not dsDespatchMethod Is Nothing AndAlso dsDespatchMethod.Tables.Contains("tblDespatchMethod") = True Then

                With cmbDespatchMethod
                    .DisplayMember = "Name"
                    .ValueMember = "DispatchMethodID"
                    .DataSource = dsDespatchMethod.Tables("tblDespatchMethod")
                    .SelectedValue = 0
                End With

            End If

            If Not dsLocation Is Nothing AndAlso dsLocation.Tables.Contains("tblLocation") = True Then

                With cmbLocation
                    .DisplayMember = "Name"
                    .ValueMember = "LocationID"
                    .DataSource = dsLocation.Tables("tblLocation")
                    .SelectedValue = 0
                End With

            End If

            ' Clone copies only dtBin's columns, not its rows, so the table bound below holds just
            ' the N/A row with ContainerID 0.
            If bShowBinBulk = True Then
                Dim dtBinBulk As DataTable
                Dim dr As DataRow

                dtBinBulk = dtBin.Clone

                dr = dtBinBulk.NewRow
                dr("ContainerID") = 0
                dr("LocationID") = 0
                dr("ContainerTypeID") = 0
                dr("Name") = "N/A"
                ' Inserting at index 0 makes N/A the first item, which matches SelectedValue = 0.
                dtBinBulk.Rows.InsertAt(dr, 0)

                With cmbBinLocation
                    .DisplayMember = "Name"
                    .ValueMember = "ContainerID"
                    .DataSource = dtBinBulk
                    .SelectedValue = 0
                End With

                With cmbBulkArea
                    .DisplayMember = "Name"
                    .ValueMember = "ContainerID"
                    ' Copy gives the bulk combo its own table. Two combos bound to one DataTable
                    ' would share a currency manager and change selection together.
                    .DataSource = dtBinBulk.Copy
                    .SelectedValue = 0
                End With

            End If
        Catch ex As Exception
            ' Binding errors are shown as a critical message and not rethrown, so the form can
            ' stay open with some combos unbound.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


End Class
