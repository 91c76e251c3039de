Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's dealers and accounts screens against the server stand-in, signed in as frmLogin
''' leaves the session.
''' </summary>
Public Class DealersTests

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        SignedOut()
    End Sub

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub AgedDebt_SearchSendsTheAgeAndAmountAndListsTheDebtorsBalances()
        Dim dsServer As New DataSet("Server")
        Dim tblAged As DataTable = Table(dsServer, "tblAgedDebt", "CustomerID,Selecting", "CreditAmount,CreditLimit,OutstandingAmount", "CustomerName")
        tblAged.Rows.Add(4, 0, 0D, 1000D, 1250.5D, "Phones Direct")
        tblAged.Rows.Add(9, 0, 20D, 500D, 310D, "Mobile World")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            SignedIn(iPort)
            ' As the main window's Aged Debt button opens it.
            Using frm As New callarel.frmAgedDebt()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of TextBox)(frm, "nddDays").Text = "30"
                Control(Of TextBox)(frm, "txtAgedDebtOver").Text = "300"
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()

                ' The debts older than 30 days and over 300 are asked for.
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "AgedDebtorGridSelect CustomerID=0 CreditAmount=300 FromDate=(.*) strDealerCode=D1")
                Assert.True(oCall.Success, oLog.ToString())
                Assert.Equal(Today.AddDays(-30), Date.Parse(oCall.Groups(1).Value).Date)
                Dim rows As DataGridViewRow() = Control(Of DataGridView)(frm, "dgvAgedDebt").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToArray()
                Assert.Equal({"Phones Direct", "Mobile World"}, rows.Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
                Assert.Equal({1250.5D, 310D}, rows.Select(Function(r) CDec(r.Cells(4).Value)).ToArray())
                Assert.True(Control(Of LinkLabel)(frm, "lnkSelectAll").Visible)
                frm.Close()
            End Using
        Finally
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DealerCategory_SavesANewCategoryAsADealerCategory()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblCustomerCategory", "CustomerCategoryID,CustomerTypeID", , "Name,Description").Rows.Add(1, 6, "Gold", "Top dealers")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's Dealer Category button opens it.
            Using frm As New callarel.frmDealerCategory()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Contains("CustomerCategoryList iID=-1 sCustomerType=Dealer", oLog.ToString())

                Dim drNew As DataRow = frm.mdsCustomerCategory.Tables("tblCustomerCategory").NewRow()
                drNew("CustomerCategoryID") = -1
                drNew("Name") = "Silver"
                drNew("Description") = "Second tier"
                frm.mdsCustomerCategory.Tables("tblCustomerCategory").Rows.Add(drNew)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Contains("Saved Successfully", lstMessages)
                ' The stand-in hands its rows back as new ones, so the shown rows go back with the added one.
                Assert.Matches("CustomerCategorySave dsChanges=DataSet\[tblCustomerCategory\(\d\)\] sCustomertypeID=6 ", oLog.ToString())
                Dim drServer As DataRow = Common.oWS.CustomerCategoryList(-1, "Dealer", "D1").Tables("tblCustomerCategory").Select("Name = 'Silver'")(0)
                Assert.Equal(6, CInt(drServer("CustomerTypeID")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DistributionSale_RefusesAUserWhoManagesNoDealerAccount()
        Dim dsServer As New DataSet("Server")
        ' The shared account managers of the signed-in employee: none.
        Table(dsServer, "tblCustomerSharedAccountManager", "CustomerSharedAccountManagerID,CustomerID,EmployeeID,EmpID", , "FullName")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Setting 77: dealers' accounts are shared among account managers.
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(77, "True")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            ' As the main window's Distribution button opens it.
            Using frm As New callarel.frmSaleDistribution()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Contains("ListCustomerSharedAccountManager iCustomerID=0 iEmployeeID=1 iWithAccountManager=1", oLog.ToString())
                Assert.Contains(lstMessages, Function(s) s.Contains(cSession.UserFullName & ""))
                Assert.False(frm.Visible)
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub PaymentTerms_ANewTermIsSavedAndListed()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblPaymentTerm", "PaymentTermID,PaymentTermTypeID", , "Name,Description,PaymentTermType").Rows.Add(1, 1, "30 days", "Net 30 days", "Credit")
        Table(dsServer, "tblPaymentTermType", "PaymentTermTypeID", , "Name").Rows.Add(1, "Credit")
        Table(dsServer, "tblPaymentTermSchedule", "PaymentTermScheduleID,PaymentTermID,Days", "Percentage")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Fills in the new term's dialog once it is open and saves it.
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmTerm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmPaymentTermsSchedule AndAlso f.Visible).ToList()
                                         oDialog.Stop()
                                         Control(Of TextBox)(frmTerm, "txtName").Text = "60 days"
                                         Control(Of TextBox)(frmTerm, "txtDescription").Text = "Net 60 days"
                                         Control(Of Button)(frmTerm, "btnSave").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            ' As the main window's Payment Terms button opens it.
            Using frm As New callarel.frmPaymentTerms()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvPaymentTerms")
                Assert.Equal({"30 days"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())

                oDialog.Start()
                Control(Of Button)(frm, "btnNewSite").PerformClick()
                Application.DoEvents()

                Assert.Contains("Saved successfully.", lstMessages)
                Assert.Matches("PaymentTermsSave dsChanges=DataSet\[tblPaymentTerm\(\d\)\]", oLog.ToString())
                ' The list is read again and shows the new term.
                Assert.Contains("60 days", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the B2B sale's financial detail link opens it for a line that is not connectable: the
    ''' price typed (ex VAT) goes onto the line, whose tax and total follow the B2B channel's tax
    ''' rule (1, UK: the unrounded unit price less discount, plus their tax, times the quantity).
    ''' </summary>
    <Fact>
    Public Sub B2BFinancialDetailEdit_NewPriceRetotalsTheLineByTheChannelsTaxRule()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim miValidated As MethodInfo = GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic)
        Try
            cSession.LogedInEmployeeID = 1
            cSession.CurrencySymbol = "£"
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID", , "Name").Rows.Add(callarel.mCommon.SaleOrderChannel.B2B, 1, "B2B")
            Dim dsSale As New DataSet
            Dim dtDetail As DataTable = Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity", "SellingPrice,DiscountAmount,CostPrice,TaxRate,TotalTax,Total,RestockingFee,UnitCashBackRedemptionDiscount")
            dtDetail.Rows.Add(5, 1, 9, 2, 10D, 1D, 6D, 20D, 1.8D, 19.6D, 0D, DBNull.Value)
            Dim dtProduct As DataTable = Table(dsSale, "tblProduct", "ProductID,ProductTypeID,ProductCategoryID", "TotalTax", "Name")
            dtProduct.Rows.Add(9, 1, 1, 20D, "Headset")
            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,MainConnectionID,ConnectionDefinitionID,SaleOrderDetailID,ProductID", "Cost,CashBack,Price")
            Using oOwner As New Form With {.Name = "frmSaleB2B"}
                Using frm As New callarel.frmB2BFinancialDetailEdit(Nothing, 1, 1, dtDetail, Nothing, dtComponent, Nothing, 0, 0, 5, dtProduct, True, False, False)
                    frm.CalritroOwner = oOwner
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    Dim txtPrice As TextBox = Control(Of TextBox)(frm, "txtPrice")
                    Assert.Equal(10D, CDec(txtPrice.Text))
                    txtPrice.Text = "12.34"
                    miValidated.Invoke(txtPrice, {EventArgs.Empty})
                    Control(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()

                    Assert.Empty(lstMessages)
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                    Dim drLine As DataRow = dtDetail.Rows(0)
                    Assert.Equal(12.34D, CDec(drLine("SellingPrice")))
                    ' Tax 12.34 x 20% less 1 x 20% = 2.268; total (12.34 - 1 + 2.268) x 2, unrounded
                    ' (the Melbourne rule would give 2.27 and 27.22).
                    Assert.Equal(2.268D, CDec(drLine("TotalTax")))
                    Assert.Equal(27.216D, CDec(drLine("Total")))
                End Using
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.ChannelList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' As the customer history's Sales link opens it (New(customer, All)): a search of the
    ''' customer's orders sends the customer, its note and the all-channels choice, and lists the
    ''' found orders with how many were found and shown.
    ''' </summary>
    <Fact>
    Public Sub SaleSearchForChannels_CustomerSearchSendsTheCustomerAndListsItsOrders()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSalesOrderStatus", "SaleOrderStatusID", , "Name").Rows.Add(3, "Completed")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "Admin User")
        Dim tblSearch As DataTable = Table(dsServer, "tblSaleOrderSearch", "SaleOrderID,SaleOrderStatusID,SaleOrderTypeID,ChannelID", "SaleAmount", "SaleOrderRef,CustomerName,OrderStatus,Channel,UserName,InvoiceReference")
        tblSearch.Rows.Add(11, 3, 1, 1, 99.5D, "SO-11", "Jones", "Completed", "Retail", "Admin User", "INV-11")
        tblSearch.Rows.Add(12, 3, 1, 3, 40D, "SO-12", "Jones", "Completed", "B2B", "Admin User", "INV-12")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name").Rows.Add(1, "Retail")
            Using frm As New callarel.frmSaleSearchForChannels(7, callarel.mCommon.SaleOrderChannel.All)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.True(Control(Of Panel)(frm, "pnlCustomer").Visible)
                Control(Of TextBox)(frm, "txtCustomerNote").Text = "delivery"
                Control(Of Button)(frm, "btnSearchForCustomer").PerformClick()
                Application.DoEvents()

                Assert.True(Text.RegularExpressions.Regex.IsMatch(oLog.ToString(), "SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag CustomerID=7 SiteID=0 OrderStatusID=0 .* ChannelID=0 Note=delivery LoginUser=1 bShowAll=False "), oLog.ToString() & " / " & String.Join(" | ", lstMessages))
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal({"SO-11", "SO-12"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SaleOrderRef").Value)).ToArray())
                Assert.StartsWith("2 sale order(s) found, 2 sale order(s) displayed", Control(Of Label)(frm, "lblSearchResults").Text)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

End Class
