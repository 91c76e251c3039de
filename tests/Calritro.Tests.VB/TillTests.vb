Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The till area's screens (petty cash, shifts) against the server stand-in, signed in as frmLogin
''' leaves the session (behind the licence check).
''' </summary>
Public Class TillTests

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Dim oField As FieldInfo = oForm.GetType().GetField("_" & sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If oField IsNot Nothing Then Return CType(oField.GetValue(oForm), T)
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.UserFullName = "Ann Smith"
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInWorkstationReference = "TILL1"
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The proxies (callarel's wsi among them) beside this test assembly; the stand-in's own
        ' assembly may have been loaded from another test project's folder.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(TillTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' While a modal screen runs: answers each message box with OK (keeping its text) and hands each
    ''' newly shown form of type T, once, to the user's steps.
    ''' </summary>
    Private Shared Function Drive(Of T As Form)(ByVal lstMessages As List(Of String), ByVal oSteps As Action(Of T), Optional ByVal oAnswer As DialogResult = DialogResult.OK) As Timer
        Dim oDone As New HashSet(Of Form)
        Dim oClock As Stopwatch = Stopwatch.StartNew()
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            oForm.DialogResult = oAnswer
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is T AndAlso oForm.Visible AndAlso oDone.Add(oForm) Then
                                            ' Posted, so that a box the steps open is answered by the next ticks.
                                            Dim oScreen As T = CType(oForm, T)
                                            oForm.BeginInvoke(New MethodInvoker(Sub() oSteps(oScreen)))
                                        ElseIf oClock.Elapsed.TotalSeconds > 60 AndAlso oForm.Modal Then
                                            ' A screen the steps did not finish: closed, so the test fails instead of waiting.
                                            lstMessages.Add("closed after 60 s: " & oForm.Name)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Private Shared Function PettyCashServer() As DataSet
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblShiftPettyCash", "ShiftPettyCashID,ShiftID,CreatedEmployeeID,UpdatedEmployeeID", "Amount", "Description,PrintedOnDate").Rows.Add(1, 12, 1, DBNull.Value, 5D, "Stamps", "01/12/2026")
        Return dsServer
    End Function

    ''' <summary>
    ''' Petty cash: an amount issued from the drawer is added to the shift's petty cash and sent to
    ''' the server; the new total is what the shift end counts.
    ''' </summary>
    <Fact>
    Public Sub PettyCashAdd_IssuesAnAmountAndSavesItOnTheShift()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(PettyCashServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmPettyCashAdd)(lstMessages, Sub(frm)
                                                                                 Member(Of RadioButton)(frm, "rbnIssue").Checked = True
                                                                                 Member(Of TextBox)(frm, "txtDescription").Text = "Milk"
                                                                                 Member(Of callarel.CurrencyTextBox)(frm, "txtAmount").Amount = 2.5D
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                             End Sub)
        Try
            SignedIn(iPort)
            ' As frmPettyCash's "Add" button opens it, for the session's shift.
            Dim decTotal As Decimal = 0
            Dim oResult As DialogResult = callarel.frmPettyCashAdd.ShowPettyCash(12, decTotal, 0, 0)

            Assert.Equal(DialogResult.OK, oResult)
            Assert.Contains("Successfully saved.", lstMessages)
            Assert.Equal(7.5D, decTotal)
            Assert.Contains("ShiftPettyCashSave", oLog.ToString())
            Dim drSaved As DataRow = Common.oWS.ShiftPettyCashList(12, "D1").Tables("tblShiftPettyCash").Select("Description = 'Milk'")(0)
            Assert.Equal(2.5D, CDec(drSaved("Amount")))
            Assert.Equal(12, CInt(drSaved("ShiftID")))
            Assert.Equal(1, CInt(drSaved("CreatedEmployeeID")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' An issue must be a positive amount: a negative one is refused, the dialog stays open and
    ''' nothing reaches the server.
    ''' </summary>
    <Fact>
    Public Sub PettyCashAdd_RefusesANegativeIssue()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(PettyCashServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim bStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmPettyCashAdd)(lstMessages, Sub(frm)
                                                                                 Member(Of RadioButton)(frm, "rbnIssue").Checked = True
                                                                                 Member(Of TextBox)(frm, "txtDescription").Text = "Refund"
                                                                                 Member(Of callarel.CurrencyTextBox)(frm, "txtAmount").Amount = -3D
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 bStillOpen = frm.Visible
                                                                                 Member(Of Button)(frm, "btnCancel").PerformClick()
                                                                             End Sub)
        Try
            SignedIn(iPort)
            Dim decTotal As Decimal = 0
            Dim oResult As DialogResult = callarel.frmPettyCashAdd.ShowPettyCash(12, decTotal, 0, 0)

            Assert.True(bStillOpen)
            Assert.Contains("Issuing amount should be plus.", lstMessages)
            Assert.NotEqual(DialogResult.OK, oResult)
            Assert.DoesNotContain("ShiftPettyCashSave", oLog.ToString())
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift reprint: the shifts the server finds are listed; the ticked one's opening slip is
    ''' printed again. With no receipt printer set up, the printer settings (frmSystem) are offered
    ''' first and the printer chosen there is used.
    ''' </summary>
    <Fact>
    Public Sub ShiftReprint_ReprintsTheTickedShiftsOpeningSlipOnThePrinterSetUpFirst()
        Dim dsServer As New DataSet("Server")
        Dim tblShift As DataTable = Table(dsServer, "tblShift", "ShiftID", "LastClosingBalance", "Site,Workstation,Details,EmployeeFullName,ShiftCloseEmployeeFullName", "IsClosed")
        tblShift.Columns.Add("ShiftStartedTime", GetType(Date))
        tblShift.Columns.Add("LastShiftClosedTime", GetType(Date))
        tblShift.Rows.Add(11, 80.25D, "Head Office", "TILL1", "", "Bob Jones", "Cy Brown", True, #12/1/2026 9:00:00 AM#, #11/30/2026 6:00:00 PM#)
        tblShift.Rows.Add(12, 150.5D, "Head Office", "TILL1", "", "Ann Smith", "Bob Jones", False, #12/2/2026 9:00:00 AM#, #12/1/2026 6:00:00 PM#)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmSystem)(lstMessages, Sub(frm)
                                                                           Member(Of ComboBox)(frm, "cboReceiptPrinter").Text = "Receipt"
                                                                           Member(Of Button)(frm, "btnOK").PerformClick()
                                                                       End Sub, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.SiteList = New DataSet
            Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,VatRegNumber").Rows.Add(1, "Calritro Phones", "GB123")
            cSession.ReceiptPrinter = ""
            cSession.bIsDirectPrinting = False
            ' As the main window's Shift Reprint button opens it.
            Using frm As New callarel.frmShiftReprint()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResult")
                Assert.Equal(2, dgv.Rows.Count)
                Assert.Contains("ShiftReprintSelect", oLog.ToString())
                CType(dgv.DataSource, DataView).Table.Select("ShiftID = 12")(0)("bSelect") = True

                Member(Of Button)(frm, "btnShiftOpenReprint").PerformClick()
                Application.DoEvents()

                Assert.Equal("Receipt", cSession.ReceiptPrinter)
                Dim oModule As Type = GetType(callarel.frmShiftReprint).Assembly.GetType("callarel.mInvoicePrinting")
                Dim oSlip As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(oModule.GetField("g_rptCashDrawerShiftOpen").GetValue(Nothing), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Assert.IsType(Of Calritro.Reports.rptCashDrawerShiftOpenPrinting)(oSlip)
                Assert.Equal("Receipt", oSlip.PrintOptions.PrinterName)
                Dim oValue = Function(sName As String) CType(oSlip.ParameterFields(sName).CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
                Assert.Equal("Ann Smith", oValue("ShiftOpenBy"))
                Assert.Equal("Bob Jones", oValue("LastShiftEndedBy"))
                Assert.Equal("150.5", oValue("LastClosingCash"))
                Assert.Equal("Calritro Phones", oValue("CompanyName"))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.ReceiptPrinter = Nothing
            cSession.SiteList = Nothing
            cSession.SystemSettings = Nothing
            cSession.CompanyData = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>The connections of a sale as the retail sale hands them to the provisioning dialog.</summary>
    Private Shared Function SaleWithConnection() As DataSet
        Dim dsSale As New DataSet
        Table(dsSale, "tblConnection", "ConnectionID,NetworkID,MainTariffID,HandsetProductID,ConnectionTypeID", , "PhoneNumber,ServiceOptions").Rows.Add(12, 5, 301, 101, 1, "07700900123", "CALLSµDATAµ")
        Return dsSale
    End Function

    ''' <summary>
    ''' Provisioning (frmRequestProgress, as the retail sale opens it when the sale is completed):
    ''' each connection is registered with its network through the integration service with its
    ''' tariff, handset and service options; the network's transaction ID comes back with the
    ''' connection's number for the sale to save.
    ''' </summary>
    <Fact>
    Public Sub RequestProgress_RegistersEachConnectionWithItsNetworkAndHandsBackTheTransaction()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblNetworkRegistration", "", , "Register").Rows.Add("TX99")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmRequestProgress)(lstMessages, AddressOf CloseWhenDone)
        Try
            SignedIn(iPort)
            Dim dsCustomer As New DataSet
            Dim drCustomer As DataRow = Table(dsCustomer, "tblCustomer", "CustomerID", , "FirstName,LastName").Rows.Add(7, "Ann", "Smith")
            Using frm As New callarel.frmRequestProgress(SaleWithConnection(), New Dictionary(Of String, Integer) From {{"12", 13}})
                frm.CustomerDatarow = drCustomer
                frm.SaleOrderID = 40
                frm.ShowDialog()

                Assert.Contains("Register iNetworkID=5 saleID=12", oLog.ToString())
                Assert.False(frm.HasErrorInActivation)
                Assert.Equal({"12|07700900123"}, frm.SuccessfulConnection.ToArray())
                Assert.Equal({"12|TX99"}, frm.SuccessfulConnPlusVendorTransactionID().ToArray())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>A network that answers no transaction refuses the connection: it is not reported connected.</summary>
    <Fact>
    Public Sub RequestProgress_ReportsAConnectionTheNetworkRefuses()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmRequestProgress)(lstMessages, AddressOf CloseWhenDone)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmRequestProgress(SaleWithConnection(), New List(Of String) From {"12"})
                frm.ShowDialog()

                Assert.Contains("Register iNetworkID=5 saleID=12", oLog.ToString())
                Assert.True(frm.HasErrorInActivation)
                Assert.Empty(frm.SuccessfulConnection)
                Assert.Empty(frm.SuccessfulConnPlusVendorTransactionID())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>Closes the provisioning dialog once it has sent every connection (its Close button is enabled then).</summary>
    Private Shared Sub CloseWhenDone(ByVal frm As callarel.frmRequestProgress)
        Dim btnClose As Button = Member(Of Button)(frm, "btnClose")
        If btnClose.Enabled Then
            btnClose.PerformClick()
        Else
            ' Tried again a little later (posting it at once would keep the message queue busy).
            Dim oRetry As New Timer With {.Interval = 50}
            AddHandler oRetry.Tick, Sub()
                                        oRetry.Dispose()
                                        CloseWhenDone(frm)
                                    End Sub
            oRetry.Start()
        End If
    End Sub

    ''' <summary>
    ''' Booking in a trackable item (frmTrackableItemAdd, as the retail sale's buy back and the
    ''' product search open it): the number of each tracking format of the product's class is
    ''' taken, the item is saved on the server with the product, site, location and supplier, and
    ''' joins the caller's trackable items with the new ID.
    ''' </summary>
    <Fact>
    Public Sub TrackableItemAdd_SavesTheItemWithItsNumbersAndAddsItToTheList()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblTrackableItemSaveResult", "TrackableItemSave").Rows.Add(501)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim dsCache As New DataSet
        Dim tblTrackable As DataTable = Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID,SiteID", , "Format1")
        tblTrackable.Rows.Add(400, 101, 1, 1, "351111111111111")
        Dim tblClassTracking As DataTable = Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID", , "Name")
        tblClassTracking.Rows.Add(9, 1, 1, "IMEI")
        tblClassTracking.Rows.Add(3, 2, 2, "Serial No")
        tblClassTracking.DefaultView.RowFilter = "ProductClassID=9"
        Dim oTimer As Timer = Drive(Of callarel.frmTrackableItemAdd)(lstMessages, Sub(frm)
                                                                                      Member(Of Panel)(frm, "pnlNumbers").Controls.OfType(Of TextBox)().Single().Text = "352222222222222"
                                                                                      Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                  End Sub)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTrackableItemAdd(101, "", 0)
                frm.SupplierID = 4
                frm.LocationID = 2
                frm.IsSaveMsg = True
                frm.SetTrackableData("H1 - Handset One", tblTrackable, tblClassTracking)
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Equal(DialogResult.OK, oResult)
                Assert.Contains("TrackableItemSave dsTrackableItem=DataSet[tblTrackableItem(1)]", oLog.ToString())
                Assert.Contains("The item is saved.", lstMessages)
                Assert.Equal(501, frm.TrackableItemID)
                Dim drNew As DataRow = tblTrackable.Select("Format1 = '352222222222222'").Single()
                Assert.Equal(501, CInt(drNew("TrackableItemID")))
                Assert.Equal(101, CInt(drNew("ProductID")))
                Assert.Equal(1, CInt(drNew("ItemStatusID")))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>A number another item already holds is refused: the dialog stays open and nothing is saved.</summary>
    <Fact>
    Public Sub TrackableItemAdd_RefusesANumberAnotherItemHolds()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim dsCache As New DataSet
        Dim tblTrackable As DataTable = Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID,SiteID", , "Format1")
        tblTrackable.Rows.Add(400, 101, 1, 1, "351111111111111")
        Dim tblClassTracking As DataTable = Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID", , "Name")
        tblClassTracking.Rows.Add(9, 1, 1, "IMEI")
        tblClassTracking.DefaultView.RowFilter = "ProductClassID=9"
        Dim bStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmTrackableItemAdd)(lstMessages, Sub(frm)
                                                                                      Member(Of Panel)(frm, "pnlNumbers").Controls.OfType(Of TextBox)().Single().Text = "351111111111111"
                                                                                      Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                      bStillOpen = frm.Visible
                                                                                      Member(Of Button)(frm, "btnCancel").PerformClick()
                                                                                  End Sub)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTrackableItemAdd(101, "", 0)
                frm.SetTrackableData("H1 - Handset One", tblTrackable, tblClassTracking)
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.True(bStillOpen)
                Assert.NotEqual(DialogResult.OK, oResult)
                Assert.Contains("The number 351111111111111 is already used by another item.", lstMessages)
                Assert.DoesNotContain("TrackableItemSave", oLog.ToString())
                Assert.Equal(1, tblTrackable.Rows.Count)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The network's deposit card (frmCreditCard, as the retail sale asks for it when a credit
    ''' class takes a deposit): an expired card is refused; a valid one is handed back as the
    ''' CreditCard row the activation sends.
    ''' </summary>
    <Fact>
    Public Sub CreditCard_RefusesAnExpiredCardAndHandsBackAValidOne()
        Dim lstMessages As New List(Of String)
        Dim bRefusedStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmCreditCard)(lstMessages, Sub(frm)
                                                                               Member(Of TextBox)(frm, "txtCardHolderName").Text = "Ann Smith"
                                                                               Member(Of TextBox)(frm, "txtCardNumber").Text = "4111 1111 1111 1111"
                                                                               Member(Of TextBox)(frm, "txtExpiryDate").Text = "01/20"
                                                                               Member(Of TextBox)(frm, "txtSecurityCode").Text = "123"
                                                                               Member(Of Button)(frm, "btnSubmit").PerformClick()
                                                                               bRefusedStillOpen = frm.Visible AndAlso frm.dsCreditCard Is Nothing
                                                                               Member(Of TextBox)(frm, "txtExpiryDate").Text = Date.Today.AddYears(2).ToString("MM") & "/" & Date.Today.AddYears(2).ToString("yy")
                                                                               Member(Of Button)(frm, "btnSubmit").PerformClick()
                                                                           End Sub)
        Try
            Using frm As New callarel.frmCreditCard()
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.True(bRefusedStillOpen)
                Assert.Contains("The card has expired.", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                Dim drCard As DataRow = frm.dsCreditCard.Tables("CreditCard").Rows.Cast(Of DataRow)().Single()
                Assert.Equal("4111111111111111", drCard("CardNumber"))
                Assert.Equal("Ann Smith", drCard("CardHolderName"))
                Assert.True(drCard.Table.Columns.Contains("TotalDeposit"))
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>The cached products the till's product search finds (cSession.dsCache tblProduct).</summary>
    Private Shared Function ProductCache() As DataSet
        Dim dsCache As New DataSet
        Table(dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,ProductCategoryID,ProductDepartmentID,ConnectabilityTypeID", "SellingPrice", "ProductCode,ProductName", "IsTrackable")
        dsCache.Tables("tblProduct").Rows.Add(101, 1, 9, 3, 1, 0, 199D, "NOK100", "Nokia 100 Handset", True)
        dsCache.Tables("tblProduct").Rows.Add(102, 6, 4, 3, 1, 0, 9.99D, "CASE1", "Nokia 100 Case", False)
        dsCache.Tables("tblProduct").Rows.Add(103, 19, 9, 3, 1, 0, 50D, "BB100", "Nokia 100 Buy Back", True)
        Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID", , "Format1").Rows.Add(400, 101, 1, "351111111111111")
        Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID")
        Return dsCache
    End Function

    ''' <summary>
    ''' The till's product search (as the retail sale's Product Browse and Receive Buyback open it):
    ''' the text finds products by code or name, the buy back search only buy back products; a
    ''' trackable product is only taken with the number of an item in stock.
    ''' </summary>
    <Fact>
    Public Sub ProductSearch_FindsByCodeOrNameAndTakesATrackableProductByItsNumber()
        Dim lstMessages As New List(Of String)
        Dim oOldCache As DataSet = cSession.dsCache
        Dim oTimer As Timer = Drive(Of callarel.frmProductSearch)(lstMessages, Sub(frm)
                                                                                   Member(Of TextBox)(frm, "txtSearch").Text = "nokia 100"
                                                                                   Member(Of Button)(frm, "btnSearch").PerformClick()
                                                                                   Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                                                                                   lstMessages.Add("listed " & String.Join(",", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("ProductCode").ToString)))
                                                                                   dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("ProductCode").ToString = "NOK100").Cells(0)
                                                                                   Member(Of Button)(frm, "btnSelect").PerformClick()
                                                                                   lstMessages.Add("open after no number: " & frm.Visible)
                                                                                   Member(Of TextBox)(frm, "txtTrackableNo").Text = "351111111111111"
                                                                                   Member(Of Button)(frm, "btnSelect").PerformClick()
                                                                               End Sub)
        Try
            cSession.dsCache = ProductCache()
            Using frm As New callarel.frmProductSearch(cSession.dsCache.Tables("tblTrackableItem"), cSession.dsCache.Tables("tblProductClassTracking"))
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Contains("listed CASE1,NOK100", lstMessages)
                Assert.Contains("Please enter the IMEI or serial number of an item of this product in stock.", lstMessages)
                Assert.Contains("open after no number: True", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                Assert.Equal(101, frm.ProductID)
                Assert.Equal("351111111111111", frm.TrackableNumberProSearch)
            End Using
            ' The buy back search (Receive Buyback) lists the buy back products only.
            lstMessages.Clear()
            oTimer.Dispose()
            oTimer = Drive(Of callarel.frmProductSearch)(lstMessages, Sub(frm)
                                                                         Member(Of Button)(frm, "btnSearch").PerformClick()
                                                                         Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                                                                         lstMessages.Add("listed " & String.Join(",", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("ProductCode").ToString)))
                                                                         Member(Of Button)(frm, "btnClose").PerformClick()
                                                                     End Sub)
            Using frm As New callarel.frmProductSearch(19)
                frm.ShowDialog()
                Assert.Contains("listed BB100", lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = oOldCache
        End Try
    End Sub

    ''' <summary>
    ''' Editing a deal line's price (frmSaleItemEdit, as the deal details open it): a price typed with
    ''' VAT comes back without it; a quantity below one is refused.
    ''' </summary>
    <Fact>
    Public Sub SaleItemEdit_HandsBackTheNetPriceOfAPriceTypedWithVat()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmSaleItemEdit)(lstMessages, Sub(frm)
                                                                                 Member(Of CheckBox)(frm, "chkVat").Checked = True
                                                                                 lstMessages.Add("shown " & Member(Of TextBox)(frm, "txtPrice").Text)
                                                                                 Member(Of TextBox)(frm, "txtQty").Text = "0"
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 Member(Of TextBox)(frm, "txtPrice").Text = "150.00"
                                                                                 Member(Of TextBox)(frm, "txtQty").Text = "2"
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                             End Sub)
        Try
            Using frm As New callarel.frmSaleItemEdit(101, 0, Nothing, 100D, 0, 20D, 20D, 1, , 1, True)
                frm.ExchangeRate = 1
                Member(Of TextBox)(frm, "txtDiscount").Visible = False
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Contains("shown 120.00", lstMessages)
                Assert.Contains("Please enter a valid quantity.", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                Assert.Equal(125D, frm.dPrice)
                Assert.Equal(2, frm.iQty)
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

End Class
