Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common

''' <summary>
''' The despatch documents the despatch screens print straight to the report printer once a
''' despatch is completed: despatch note, cash-back vouchers, courier labels, the channel's terms
''' and conditions, the invoice and the connection list. Each takes the data the despatch save
''' handed back; where the caller has none (Nothing), the document is not printed, except the
''' vouchers, which mCommon then loads for the sale.
''' </summary>
Public NotInheritable Class frmDespatchNDetailsPrint

    Private Sub New()
    End Sub

    Public Shared Sub PrintDespatchDirect(ByVal iDespatchID As Integer, ByVal dsCompanyData As DataSet, ByVal dsDespatchNote As DataSet)
        PrintDocument(New Calritro.Reports.rptDespatchNote, dsCompanyData, dsDespatchNote, 1)
    End Sub

    Public Shared Sub PrintCashBackVouchers(ByVal iSaleID As Integer, ByVal dsCashBack As DataSet)
        mCommon.PrintCashBackVoucher(iSaleID, False, dsCashBack, True, 1)
    End Sub

    ''' <summary>
    ''' Prints iNoOfLabels courier labels of the despatch (astLabel is the label text the despatch
    ''' screen builds). No courier service is joined here, so no consignment number comes back and
    ''' AlaisNo stays as it is.
    ''' </summary>
    Public Shared Sub PrintLableExtanal(ByVal iNoOfLabels As Integer, ByVal sDespatchNo As String, ByVal sSendTo As String, ByVal astLabel As String, _
                                        ByVal iInvoiceID As Integer, ByVal iCustomerID As Integer, ByVal iChannelID As Integer, ByRef AlaisNo As String, ByVal ds As DataSet)
        If iNoOfLabels < 1 Then Exit Sub
        Using oReport As New ReportDocument With {.Name = "DespatchLabel"}
            oReport.SetDataSource(ds)
            oReport.SetParameterValue("DespatchNo", sDespatchNo)
            oReport.SetParameterValue("SendTo", sSendTo)
            oReport.SetParameterValue("Label", astLabel)
            oReport.SetParameterValue("InvoiceID", iInvoiceID)
            oReport.PrintToPrinter(iNoOfLabels, True, 0, 0)
        End Using
    End Sub

    Public Shared Sub PrintTermsAndConditions(ByVal iSaleChannelID As Integer, ByVal dsCompanyData As DataSet, ByVal dsChannel As DataSet)
        PrintDocument(New Calritro.Reports.crptTermsAndConditions, dsCompanyData, dsChannel, 1)
    End Sub

    Public Shared Sub PrintInvoiceDirect(ByVal dtDespatchDetail As DataTable, ByVal dtInvoiceDetail As DataTable, ByVal dsCompanyData As DataSet, ByVal dsInvoice As DataSet)
        If dsInvoice Is Nothing Then Exit Sub
        Dim dsReport As DataSet = dsInvoice.Copy()
        If dtInvoiceDetail IsNot Nothing AndAlso Not dsReport.Tables.Contains(dtInvoiceDetail.TableName) Then dsReport.Merge(dtInvoiceDetail)
        Using oReport As New ReportDocument With {.Name = "Invoice"}
            PrintDocument(oReport, dsCompanyData, dsReport, 1)
        End Using
    End Sub

    Public Shared Sub PrintConnectionList(ByVal iDespatchID As Integer, ByVal dsCompanyData As DataSet, ByVal dsConnectionList As DataSet)
        PrintDocument(New Calritro.Reports.rptDespatchConnectionList, dsCompanyData, dsConnectionList, 1)
    End Sub

    ''' <summary>The document's data with the company's details beside it, printed iCopies times.</summary>
    Private Shared Sub PrintDocument(ByVal oReport As ReportDocument, ByVal dsCompanyData As DataSet, ByVal dsData As DataSet, ByVal iCopies As Integer)
        If dsData Is Nothing Then Exit Sub
        Dim dsReport As DataSet = dsData.Copy()
        If dsCompanyData IsNot Nothing Then
            For Each dt As DataTable In dsCompanyData.Tables
                If Not dsReport.Tables.Contains(dt.TableName) Then dsReport.Merge(dt)
            Next
        End If
        oReport.SetDataSource(dsReport)
        oReport.PrintToPrinter(iCopies, True, 0, 0)
    End Sub

End Class
