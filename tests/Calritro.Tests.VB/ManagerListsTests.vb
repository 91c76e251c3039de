Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's incomplete returns, rejected return items, dealer connections, calls without
''' audio clips, equipment pending, identity pending and suspended connections states (frmManager,
''' opened as the main window's Management band opens it, behind the licence check), on the stand-in's
''' own data (data.xml): each lists its row, and the row's action reaches the server.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The manager window listing iState alone (ClickOnManagerState): when sButton is given, its first
    ''' row is (or row iRow) ticked and the button clicked; each screen opened is noted in lstScreens and handed to
    ''' oOnScreen once loaded (else let go). Returns the boxes; tblListed gets the rows listed.
    ''' </summary>
    Private Shared Function ListOnManagerState(ByVal iState As Integer, ByVal sButton As String, ByRef sLog As String, ByRef tblListed As DataTable, Optional ByVal lstScreens As List(Of String) = Nothing, Optional ByVal oOnScreen As Action(Of Form) = Nothing, Optional ByVal iMoreRights As Integer() = Nothing, Optional ByVal iRow As Integer = 0) As List(Of String)
        Return ClickOnManagerState(iState, sButton, sLog, lstScreens, "", Nothing, 0, tblListed, oOnScreen, iMoreRights, False, False, 0, iRow)
    End Function

    ''' <summary>Incomplete returns: the server's incomplete return order is listed.</summary>
    <Fact>
    Public Sub IncompleteReturns_ListTheIncompleteReturnOrder()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(21, "", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Equal("SR42", tblListed.Rows.Cast(Of DataRow).Single()("SaleOrderRef"))
    End Sub

    ''' <summary>Confirmation pending of rejected returned items: the ticked item's reject is confirmed and the list read again.</summary>
    <Fact>
    Public Sub RejectedReturnedItems_TheTickedItemsRejectIsConfirmed()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(25, "btnRejectConfirm", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Contains("ReturnRejectConfirm CFR=DataSet[tblReturnRejectItems(1)]", sLog)
        Assert.Contains("ReturnRejectItemsForManager ", sLog.Substring(sLog.IndexOf("ReturnRejectConfirm")))
    End Sub

    ''' <summary>
    ''' Dealer connections: each dealer's login is checked on the dealer's own server (the stand-in) and
    ''' the dealer is listed with its connections to export and pending.
    ''' </summary>
    <Fact>
    Public Sub DealerConnections_ListTheDealerWithItsOwnServersCounts()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(29, "", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Contains("ValidateDistributerEmployeeByVal strDealerCode=D2 strLoginName=dealer2 ", sLog)
        Dim drDealer As DataRow = tblListed.Rows.Cast(Of DataRow).Single()
        Assert.Equal({"D2", "", "2", "1"}, {drDealer("DealerCode"), drDealer("Error"), drDealer("ImportExport"), drDealer("Pending")})
    End Sub

    ''' <summary>Calls without audio clips: the server's call is listed.</summary>
    <Fact>
    Public Sub CallsWithoutAudioClips_ListTheCall()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(36, "", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Equal(1, tblListed.Rows.Cast(Of DataRow).Single()("CallID"))
    End Sub

    ''' <summary>Equipment pending: the tariffs come from the sale cache and the pending connection is listed.</summary>
    <Fact>
    Public Sub EquipmentPending_ListsThePendingConnection()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(46, "", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Equal("C900", tblListed.Rows.Cast(Of DataRow).Single()("Reference"))
    End Sub

    ''' <summary>
    ''' Identity pending: the identity check of the current order is entered by hand (no identity
    ''' supplier) and saved, and the order's identity check is sent.
    ''' </summary>
    <Fact>
    Public Sub IdentityPending_TheIdentityCheckIsSaved()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String)
        Dim lstMessages As List(Of String) = ListOnManagerState(37, "btnIdentityCheck", sLog, tblListed, lstScreens,
                                                                Sub(oForm)
                                                                    oForm.Controls.Find("txtRefernece", True)(0).Text = "ID-1"
                                                                    CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                End Sub)
        Assert.Equal({"frmIdentityCheck"}, lstScreens)
        Assert.Equal({"Successfully updated."}, lstMessages)
        Assert.Contains("IdentityCheckResultInsert ds=DataSet[tblIdentityCheckResult(1)]", sLog)
        Assert.Contains("SaleOrderIdentityCheck SOIDs={=900} EmployeeID=1 ", sLog)
    End Sub

    ''' <summary>Connection pending (13) and CV2/AVS check pending (3): a search by a customer name with an apostrophe lists with no error box.</summary>
    <Theory>
    <InlineData(13, "btnSearch", "txtCustomer")>
    <InlineData(3, "btn2Search", "txt2Customer")>
    Public Sub Search_ACustomerNameWithAnApostropheShowsNoError(ByVal iState As Integer, ByVal sButton As String, ByVal sBox As String)
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(iState, sButton, sLog, oBeforeClick:=Sub(frm) frm.Controls.Find(sBox, True)(0).Text = "O'Neil")
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Suspended connections: Connect saves the ticked connection's order with the connection connected.</summary>
    <Fact>
    Public Sub SuspendedConnections_ConnectSavesTheTickedConnection()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(45, "btnConnect", sLog, tblListed)
        Assert.Empty(lstMessages)
        Assert.Matches("SaleOrderSaveByte bytData=byte\[\d+\]DataSet\[tblSaleOrder\(1\),tblConnection\(1\)", sLog)
    End Sub

    ''' <summary>Suspended connections: the connection wizard opens on the ticked connection's order.</summary>
    <Fact>
    Public Sub SuspendedConnections_TheWizardOpensOnTheTickedConnection()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String)
        ListOnManagerState(45, "btnConnectionWizard", sLog, tblListed, lstScreens)
        Assert.Contains("SaleOrderDataList SaleOrderID=45 ", sLog)
        Assert.Contains("frmCallCentreConnectionWizard", lstScreens)
    End Sub

End Class
