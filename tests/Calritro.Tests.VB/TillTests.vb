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

End Class
