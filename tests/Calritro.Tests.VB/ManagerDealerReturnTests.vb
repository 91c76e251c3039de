Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's dealer return and layaway states (frmManager, opened as the main window's
''' Management band opens it, behind the licence check), on the stand-in's own data (data.xml).
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Dealer returns pending authorisation: Open shows the ticked return in the dealer return
    ''' screen, its dealer and status read from the return's header, with no error box.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnAuthorisePending_OpenShowsTheReturn()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(42, "btnDRAuthorisePendingOpen", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmDealerReturn:", sShown)
        Assert.Contains("|DR1|", sShown)
        Assert.Contains("|Incomplete|Dealer One|", sShown)
    End Sub

    ''' <summary>
    ''' Dealer returns to receive: the server's return is listed (tblDealerReturnSearchForOpen, the
    ''' table the grid binds), and Search lists the returns again, with no error box.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnReceivePending_SearchListsTheReturns()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(44, "btnSearchDealerReturnReceivePending", sLog)
        Assert.Empty(lstMessages)
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(sLog, "DealerReturnSearchForManager ").Count)
    End Sub

    ''' <summary>Incomplete dealer returns: the ticked return is completed (DealerReturnComplete, status 6).</summary>
    <Fact>
    Public Sub Manager_IncompleteDealerReturn_CompleteCompletesTheTickedReturn()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(41, "btnpnlIncompleteDRComplete", sLog)
        Assert.Equal({"Are you sure you want to complete selected orders?", "Successfully updated."}, lstMessages)
        Assert.Contains("DealerReturnComplete DealerReturnIDs={=1} DealerReturnStatusID=6 ", sLog)
    End Sub

    ''' <summary>Rejected dealer returns: Cancel cancels the current return, and it alone (no return 0 beside it).</summary>
    <Fact>
    Public Sub Manager_RejectedDealerReturn_CancelCancelsTheCurrentReturnAlone()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(43, "btnRejectedDRCancel", sLog)
        Assert.Equal({"Are you sure you want to cancel selected orders?", "Successfully updated."}, lstMessages)
        Assert.Contains("DealerReturnUpdateStatus DealerReturnIDs={=1} ", sLog)
    End Sub

    ''' <summary>
    ''' Layaways: the ticked layaway is retrieved (answered Yes) into the retail sale screen, which
    ''' shows its order and total. The signed-in user lacks some of the screen's rights, which it
    ''' tells as it loads.
    ''' </summary>
    <Fact>
    Public Sub Manager_Layaways_RetrieveOpensTheLayawayInTheSaleScreen()
        Dim sLog As String = Nothing
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(53, "btnRetriveLayaway", sLog, Nothing, "", sShown)
        Assert.Equal("Do you want to retrieve layaway SO47 ?", lstMessages(0))
        Assert.DoesNotContain(lstMessages, Function(s) s.Contains("Exception") OrElse s.Contains("Object reference"))
        Assert.Contains("SaleOrderDataList SaleOrderID=47 ", sLog)
        Assert.Contains("frmSale:", sShown)
        Assert.Contains("|SO47|", sShown)
        Assert.Contains("|12.00|", sShown)
    End Sub

    ''' <summary>
    ''' Layaways: the list holds the layaway orders alone; the ticked one is cancelled (answered Yes),
    ''' and it is listed no more.
    ''' </summary>
    <Fact>
    Public Sub Manager_Layaways_CancelCancelsTheLayaway()
        Dim sLog As String = Nothing
        Dim tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(53, "btnCancelLayaway", sLog, Nothing, "", Nothing, 0, tblListed)
        Assert.Equal({"Do you want to cancel layaway SO47 ?"}, lstMessages)
        Assert.Contains("CancelLayaway SaleOrderID=47 ", sLog)
        Assert.Equal(0, tblListed.Rows.Count)
    End Sub

End Class
