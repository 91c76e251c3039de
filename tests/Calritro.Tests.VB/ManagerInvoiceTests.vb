Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's invoice actions (frmManager, opened as the main window's Management band
''' opens it, behind the licence check), on the stand-in's own data (data.xml): a row ticked in the
''' state's list and the action clicked. Printing goes to the report printer the workstation has set
''' up (the Crystal Reports stand-in prints nowhere).
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Fulfilment invoices pending: Raise builds the invoice from the ticked fulfilment order's lines,
    ''' saves it under the server's next reference and opens the invoice screen on the invoice the
    ''' server numbered (its reference, not the held INV71's).
    ''' </summary>
    <Fact>
    Public Sub FulfilmentInvoicePending_RaiseSavesTheTickedOrdersInvoice()
        Dim sShown As String = Nothing
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(12, "btnAccounts_FulfilmentInvPending_Raise", sLog, Nothing, "", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("SaleOrderSearchForFulfilmentInvoice iFulfilmentOrderID=900 ", sLog)
        Assert.Contains("InvoiceSave dsChanges=DataSet[tblSaleOrderSearch(1),tblFulfilmentOrder(1),tblInvoice(1),tblInvoiceDetail(1)", sLog)
        Assert.Contains("InvoiceList iInvoiceID=72 ", sLog)
        Assert.Contains("frmInvoice:", sShown)
        Assert.Contains("|REF1001|", sShown)
        Assert.DoesNotContain("|INV71|", sShown)
    End Sub

    ''' <summary>Fulfilment invoices pending: Raise saves the invoice also when the order's line has no note.</summary>
    <Fact>
    Public Sub FulfilmentInvoicePending_RaiseSavesTheInvoiceOfALineWithoutNote()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(12, "btnAccounts_FulfilmentInvPending_Raise", sLog, oOnData:=Sub(ds) ds.Tables("tblSaleOrderSearch5").Rows(0)("Note") = DBNull.Value)
        Assert.Empty(lstMessages)
        Assert.Contains("InvoiceSave dsChanges=DataSet[tblSaleOrderSearch(1),tblFulfilmentOrder(1),tblInvoice(1),tblInvoiceDetail(1)", sLog)
    End Sub

    ''' <summary>
    ''' Credit control pending: Raise print invoices has the server invoice the ticked sale order and
    ''' prints the invoice it created.
    ''' </summary>
    <Fact>
    Public Sub CreditControlPending_RaisePrintInvoicesPrintsTheCreatedInvoice()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(30, "btnRaisePrintInvoices", sLog)
        Assert.Equal({"Invoices are successfully created for selected sale orders."}, lstMessages)
        Assert.Contains("CreateInvoicesAndPrintForSaleOrder SiteID=1 WorkstationID=1 InvoicesToPrint=DataSet[SaleOrderIDs(1)]", sLog)
        Assert.Contains("InvoicePrinting iInvoiceID=73 ", sLog)
    End Sub

    ''' <summary>
    ''' Invoices print pending: Print prints the ticked invoice (its channel's report layout, no
    ''' template) and marks it printed.
    ''' </summary>
    <Fact>
    Public Sub InvoicesPrintPending_PrintPrintsTheTickedInvoiceAndMarksItPrinted()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(39, "btnPrintICPP", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("InvoicePrinting iInvoiceID=71 ", sLog)
        Assert.Contains("UpdateInvoicePrintedStatus iInvoiceIds={=71} bPrinted=True ", sLog)
    End Sub

    ''' <summary>
    ''' Printing invoices one after another: each "Printing invoice..." progress window's thread ends
    ''' when its printing stops, also when the next one is shown within the window's 300 ms wait.
    ''' </summary>
    <Fact>
    Public Sub InvoicesPrinted_EachProgressWindowEndsWhenItsPrintingStops()
        Dim sPrinter As String = cSession.ReportPrinter
        Dim oThread As Reflection.PropertyInfo = GetType(callarel.mCommon.workInit).GetNestedType("Work", Reflection.BindingFlags.NonPublic).GetProperty("thr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
        Try
            cSession.ReportPrinter = ""
            Dim lstThreads As New List(Of Threading.Thread)
            For i As Integer = 1 To 2
                callarel.mCommon.workInit.ShowProgress("Printing invoice...")
                lstThreads.Add(CType(oThread.GetValue(Nothing), Threading.Thread))
                Threading.Thread.Sleep(100)
                callarel.mCommon.workInit.StopProg()
            Next
            Threading.Thread.Sleep(1000)
            Assert.All(lstThreads, Sub(thr) Assert.False(thr.IsAlive))
        Finally
            cSession.ReportPrinter = sPrinter
        End Try
    End Sub

End Class
