Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The channel sale screens (frmSaleB2B, frmSaleCallCentre, frmSaleDistribution, frmSaleInternet,
''' frmSaleExternalCallCentre) against the server stand-in, signed in as frmLogin leaves the session:
''' they open as the main window opens them, and their Complete button (frmSaleBase) saves the order
''' with the status its checks call for.
''' </summary>
<Collection("Sign-in settings")>
Public Class ChannelSaleTests

    Private Shared ReadOnly ServerFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)

    ''' <summary>The stand-in on a free port with the tables of dsServer (data.xml when Nothing); its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String) As Integer
        sDataFile = Path.Combine(ServerFolder, "data.xml")
        If dsServer IsNot Nothing Then
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {ServerFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        oServers.Add(oServer)
        Return iPort
    End Function

    Private Shared ReadOnly oServers As New List(Of CalritroServices.Server)

    ''' <summary>The session as frmLogin leaves it (user 1 at site 1), with the site's channel given and a default location.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer, ByVal iChannelID As Integer, ByVal dMinimumMargin As Decimal)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInSiteName = "Head Office"
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(56, "False")
        ' The user holds no right: not the channel's approval of sale orders either.
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
        cSession.dsSiteChannels = New DataSet
        Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteChannelID,ChannelID,bActive").Columns.Add("MinimumMargin", GetType(Decimal))
        cSession.dsSiteChannels.Tables(0).Rows.Add(1, iChannelID, 1, dMinimumMargin)
        cSession.LocationList = New DataSet
        Table(cSession.LocationList, "tblLocation", "LocationID,SiteID,IsActive,isDefault").Rows.Add(1, 1, 1, 1)
        cSession.LoggedInSite = New DataSet
        Table(cSession.LoggedInSite, "tblSite", "SiteID", "bVirtualWareHouse").Rows.Add(1, False)
    End Sub

    Private Shared Sub SignedOut(ByVal sDataFile As String)
        For Each oServer As CalritroServices.Server In oServers
            oServer.Stop()
        Next
        oServers.Clear()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        If sDataFile IsNot Nothing AndAlso Not sDataFile.EndsWith("data.xml") Then File.Delete(sDataFile)
        callarel.mCommon.LogedInEmployeeID = 0
        Common.oWS = Nothing
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.dsSiteChannels = Nothing
        cSession.LocationList = Nothing
        cSession.LoggedInSite = Nothing
        cSession.dsCache = Nothing
    End Sub

    ''' <summary>The server's order (status 1, incomplete) of the channel, with one line of two of product 5 at the price and cost given.</summary>
    Private Shared Function OrderOnServer(ByVal iChannelID As Integer, ByVal dPrice As Decimal, ByVal dCost As Decimal) As DataSet
        Dim dsServer As New DataSet("Server")
        Dim tblOrder As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,CustomerID,ChannelID,SiteID,SaleOrderStatusID,UpdatedEmployeeID", , "SaleOrderRef,OrderRef")
        tblOrder.Rows.Add(42, 4, iChannelID, 1, 1, 0, "SO42", "PO-9")
        Dim tblLine As DataTable = Table(dsServer, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity")
        tblLine.ExtendedProperties("Methods") = "SaleOrderDataList"
        tblLine.Columns.Add("SellingPrice", GetType(Decimal))
        tblLine.Columns.Add("CostPrice", GetType(Decimal))
        tblLine.Columns.Add("Total", GetType(Decimal))
        tblLine.Rows.Add(7, 42, 5, 2, dPrice, dCost, dPrice * 2)
        Return dsServer
    End Function

    ''' <summary>Opens the screen on order 42 as the manager's and the dealer's order lists open it, and presses Complete.</summary>
    Private Shared Function CompleteOrder42(ByVal frm As callarel.frmSaleBase, ByVal lstMessages As List(Of String)) As Button
        Using oOwner As New Form
            frm.SaleOrderID = 42
            frm.CalritroOwner = oOwner
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
            Application.DoEvents()
            Assert.True(frm.Visible, String.Join(" | ", lstMessages))
            Assert.Equal("SO42", frm.Controls.Find("lblSaleNo", True)(0).Text)
            Dim btnComplete As Button = CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button)
            Assert.True(btnComplete.Enabled)
            btnComplete.PerformClick()
            Application.DoEvents()
            Return btnComplete
        End Using
    End Function

    <Fact>
    Public Sub B2BSale_CompleteSavesTheOrderAsCompletedWithItsCustomerAndShowsIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' 20% GP on a 10% minimum margin.
            SignedIn(StartServer(OrderOnServer(3, 100D, 80D), oLog, sDataFile), 3, 10D)
            Using frm As New callarel.frmSaleB2B
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                Assert.Matches("SaleOrderSave dsChanges=DataSet\[tblSaleOrder\(1\)\] SiteID=1 ", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)
                Assert.Equal({CInt(callarel.mCommon.SaleOrderStatus.CompletedOrder), 4, 1}, {CInt(drSaved("SaleOrderStatusID")), CInt(drSaved("CustomerID")), CInt(drSaved("UpdatedEmployeeID"))})
                Assert.Equal("PO-9", CStr(drSaved("OrderRef")))
                ' The order is shown again as the server holds it: completed, it can be completed no more.
                Assert.Contains("Sale order SO42 is completed.", lstMessages)
                Assert.False(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub CallCentreSale_BelowTheMinimumMarginIsSavedForAuthorisation()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' 5% GP on a 10% minimum margin, by a user without the call centre's approval right (1031).
            SignedIn(StartServer(OrderOnServer(2, 100D, 95D), oLog, sDataFile), 2, 10D)
            Using frm As New callarel.frmSaleCallCentre
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                Assert.Contains("SaleOrderSave ", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)
                Assert.Equal(CInt(callarel.mCommon.SaleOrderStatus.UnapprovedOrder), CInt(drSaved("SaleOrderStatusID")))
                Assert.Contains("Sale order SO42 is saved and waits for authorisation.", lstMessages)
                Assert.False(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DistributionSale_ALineBeyondTheStockIsRefusedAndNotSaved()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(StartServer(OrderOnServer(4, 100D, 80D), oLog, sDataFile), 4, 0D)
            ' The stock site holds one of product 5; the line asks for two.
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,Quantity").Rows.Add(1, 5, 1)
            Using frm As New callarel.frmSaleDistribution
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                Assert.Contains(lstMessages, Function(s) s.EndsWith(vbCrLf & "5"))
                Assert.DoesNotContain("SaleOrderSave", oLog.ToString())
                Assert.Equal(1, CInt(Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")))
                Assert.True(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the consumer return hands a B2B customer's return to the channel's return screen: the
    ''' screen shows the return it was given (not an order read from the server) and Complete saves
    ''' that return with its line.
    ''' </summary>
    <Fact>
    Public Sub SaleReturnForChannel_ShowsTheReturnHandedInAndCompleteSavesIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim dsServer As New DataSet("Server")
        Dim tblChannel As DataTable = Table(dsServer, "tblChannel", "ChannelID,bCheckCreditTerms", "bCv2AvsMandatory")
        tblChannel.Columns.Add("SaleLimit", GetType(Decimal))
        tblChannel.Columns.Add("MinimumMargin", GetType(Decimal))
        tblChannel.Rows.Add(3, 0, False, 0D, 0D)
        Table(dsServer, "tblCustomer", "CustomerID", , "FirstName,LastName").Rows.Add(4, "Ann", "Smith")
        ' The return the consumer return built: a new order of the B2B channel with one line.
        Dim dsReturn As New DataSet
        Table(dsReturn, "tblSaleOrder", "SaleOrderID,CustomerID,ChannelID,SiteID,SaleOrderStatusID,SaleOrderTypeID,OrderValidateID", , "SaleOrderRef").Rows.Add(-1, 4, 3, 1, 1, 2, 0, "RT1")
        Dim tblLine As DataTable = Table(dsReturn, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity")
        tblLine.Columns.Add("SellingPrice", GetType(Decimal))
        tblLine.Columns.Add("CostPrice", GetType(Decimal))
        tblLine.Rows.Add(-1, -1, 5, 1, 50D, 30D)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,Quantity").Rows.Add(1, 5, 10)
            Using oReturn As New Form, frm As New callarel.frmSaleReturnForChannel(dsReturn, False)
                frm.CalritroOwner = oReturn
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.Equal(1, CType(frm.Controls.Find("dgvSaleOrderDetail", True)(0), DataGridView).Rows.Count)

                CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button).PerformClick()
                Application.DoEvents()

                Assert.Contains("SaleOrderSave dsChanges=DataSet[tblSaleOrder(1),tblSaleOrderDetail(1)] ", oLog.ToString())
                Assert.Contains("Sale order RT1 is completed.", lstMessages)
                Assert.True(frm.iSaleOrderID > 0)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' With the stand-in's own data (data.xml) and the site's channels as the main window reads them
    ''' at its start (mCommon.AllSiteChannels): each channel sale screen opens as the main window's
    ''' button opens it, with no message, for Head Office.
    ''' </summary>
    <Fact>
    Public Sub EveryChannelSaleScreenOpensForTheSignedInSiteWithTheStandInsData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Dim iPort As Integer = StartServer(Nothing, oLog, sDataFile)
            Dim dsInitData As New DataSet
            dsInitData.ReadXml(sDataFile)
            SignedIn(iPort, 1, 0D)
            cSession.SystemSettings = New DataSet
            cSession.SystemSettings.Tables.Add(dsInitData.Tables("tblSystemSetting").Copy())
            cSession.LoggedInSite = New DataSet
            cSession.LoggedInSite.Merge(dsInitData.Tables("tblSite").Select("SiteID = 1"))
            cSession.LocationList = New DataSet
            cSession.LocationList.Tables.Add(dsInitData.Tables("tblLocation").Copy())
            cSession.ChannelList = New DataSet
            cSession.ChannelList.Tables.Add(dsInitData.Tables("tblChannel").Copy())
            cSession.AllChannelList = New DataSet
            cSession.AllChannelList.Merge(dsInitData.Tables("tblAllChannelList"))
            callarel.mCommon.AllSiteChannels(cSession.LogedInSiteID, False, 1, True)

            For Each frm As callarel.frmSaleBase In New callarel.frmSaleBase() {New callarel.frmSaleB2B, New callarel.frmSaleCallCentre, New callarel.frmSaleDistribution, New callarel.frmSaleInternet, New callarel.frmSaleExternalCallCentre}
                Using oMain As New Form
                    frm.CalritroOwner = oMain
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    Assert.True(frm.Visible AndAlso lstMessages.Count = 0, frm.Name & ": " & String.Join(" | ", lstMessages))
                    frm.Close()
                    frm.Dispose()
                End Using
            Next
        Finally
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            cSession.AllChannelList = Nothing
            SignedOut(sDataFile)
        End Try
    End Sub

End Class
