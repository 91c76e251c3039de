Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's sale side (frmManager, opened as the main window's Manager button opens
''' it, behind the licence check): a state picked in its list lists the stand-in's rows, a row is
''' ticked and an action sent for it. Each message box is answered Yes and kept.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Authorisation pending: the ticked sale order is sent to SaleOrderAuthorise as a sale order
    ''' (process 1; the state's tag is the one the handler names ApproveSalesOrder), and the list
    ''' of unapproved sale orders is read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_AuthorisePending_AuthorisesTheTickedSaleOrder()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(7, "btnSale_Authorized", sLog)
        Assert.Equal({"Are you sure you want to authorise the selected order(s)?", "Successfully updated."}, lstMessages.Take(2))
        Assert.Contains("SaleOrderAuthorise SOIDs={=900} ", sLog)
        Assert.Contains(" SalorderTypeID=1 ", sLog)
        Assert.Matches("SaleOrderSearchForManagerImprovedByte iSiteID=1 iOrderStatusID=\d+ ChannelID=0 EmployeeID=1 iSaleOrderTypeID=1 ", sLog.Substring(sLog.IndexOf("SaleOrderAuthorise")))
    End Sub

    ''' <summary>
    ''' Validate pending: the sale order ticked by a click on the row the list opens on is validated
    ''' (SaleOrderValidate, passed; the row's edit is ended before the ticks are read), and the list is
    ''' read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_ValidatePending_ValidatesTheTickedSaleOrder()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(34, "btnOrderValidate", sLog, bTickByClick:=True)
        Assert.Contains("SaleOrderValidate SOIDs={=900} EmployeeID=1 OrderValidateID=1 ", sLog)
        Assert.Contains("SaleOrderSearchForManagerImprovedByte iSiteID=1 iOrderStatusID=16 ", sLog.Substring(sLog.IndexOf("SaleOrderValidate")))
    End Sub

    ''' <summary>
    ''' Dealer returns pending authorisation list the server's returns in their grid; the ticked
    ''' return is authorised (DealerReturnUpdateStatus) and the pending list read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnAuthorisePending_AuthorisesTheTickedReturn()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(42, "btnDRAuthorisePendingAuthorise", sLog)
        Assert.Equal({"Are you sure you want to authorise selected orders?", "Successfully updated."}, lstMessages)
        Assert.Contains("DealerReturnUpdateStatus DealerReturnIDs={=1} ", sLog)
        Assert.Contains(" iProductCategoryID=2 ", sLog.Substring(sLog.IndexOf("DealerReturnUpdateStatus")))
    End Sub

    ''' <summary>
    ''' An incomplete dealer return opens in the dealer return screen; once that is closed the
    ''' incomplete list is read again (the state's tag is the one the handler names
    ''' IncompleteDealerReturns).
    ''' </summary>
    <Fact>
    Public Sub Manager_IncompleteDealerReturn_OpensTheReturnAndListsAgain()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        ClickOnManagerState(41, "btnpnlIncompleteDROpen", sLog, lstForms)
        Assert.Contains("frmDealerReturn", lstForms)
        Assert.Matches("DealerReturnListForManagerByte .* iProductCategoryID=1 ", sLog)
    End Sub

    ''' <summary>
    ''' Requirement pending (single invoice orders): the server's list carries its tick column; the
    ''' ticked order's invoice is raised (CreateInvoicesForSaleOrder) and the list read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_RequirementPending_RaisesTheTickedOrdersInvoice()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(30, "btnRequirementPending_RaiseInvoices", sLog, Nothing, "CreateInvoicesForSaleOrder")
        Assert.Equal({"Successfully updated."}, lstMessages.Take(1))
        Assert.Contains("CreateInvoicesForSaleOrder ", sLog)
        Assert.Contains("SingleInvoiceSaleOrderSearch ", sLog.Substring(sLog.IndexOf("CreateInvoicesForSaleOrder")))
    End Sub

End Class
