Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's incomplete returns, rejected return items, dealer connections, calls without
''' audio clips, equipment pending, identity pending and suspended connections states (frmManager,
''' opened as the main window's Management band opens it, behind the licence check), on the stand-in's
''' own data (data.xml): each lists its row, and the row's action reaches the server.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The manager window listing iState alone, after the main window's background load of the sale
    ''' cache (SaleInitialDataList); the stand-in is on a free port that its dealer connections' server
    ''' address names too (each dealer's own server is the stand-in). When sButton is given, the first
    ''' row is ticked and made current and the button clicked; each box is kept and answered (Yes to a
    ''' question), each screen opened is noted, handed to oOnScreen once loaded (else closed). Returns
    ''' the boxes; sLog gets the stand-in's calls and tblListed the rows listed.
    ''' </summary>
    Private Shared Function ListOnManagerState(ByVal iState As Integer, ByVal sButton As String, ByRef sLog As String, ByRef tblListed As DataTable, Optional ByVal lstScreens As List(Of String) = Nothing, Optional ByVal oOnScreen As Action(Of Form) = Nothing) As List(Of String)
        Dim dsServer As DataSet = MainWindowData({127, 151, 1029, 2005, 10031, 120}, False)
        dsServer.Tables("tblManagerSummary").Rows.Clear()
        dsServer.Tables("tblManagerSummary").Rows.Add(iState, 2, "Warehouse", "State " & iState, "", "1 item")
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        For Each drDealer As DataRow In dsServer.Tables("tblDealerConnections").Rows
            drDealer("ServerURL") = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Next
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        oServer.Start(iPort)
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Dim lstMessages As New List(Of String)
        Dim dicSeen As New Dictionary(Of Form, Integer)
        Dim frm As callarel.frmManager = Nothing
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm Is frm OrElse Not oForm.Visible OrElse oForm.GetType().Name.StartsWith("frmMain") Then Continue For
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            Dim sText As String = If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm)))
                                            lstMessages.Add(sText)
                                            oForm.DialogResult = If(sText.Contains("?"), DialogResult.Yes, DialogResult.OK)
                                            oForm.Close()
                                            Continue For
                                        End If
                                        ' A screen is let load for a second before it is used or closed.
                                        If Not dicSeen.ContainsKey(oForm) Then dicSeen(oForm) = 0
                                        dicSeen(oForm) += 1
                                        If dicSeen(oForm) <> 10 Then Continue For
                                        If lstScreens IsNot Nothing Then lstScreens.Add(oForm.GetType().Name)
                                        If oOnScreen IsNot Nothing Then oForm.BeginInvoke(oOnScreen, oForm) Else oForm.Close()
                                    Next
                                End Sub
        Try
            Console.SetOut(TextWriter.Synchronized(oLog))
            SignInAsFrmLoginDoes(dsServer, iPort)
            frm = OpenManagerAsMainDoes(dsServer)
            oTimer.Start()
            Wait(0.5)
            CType(frm.Controls.Find("lvwState", True)(0), ListView).Items(0).Selected = True
            Wait(0.5)
            Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
            Dim dv As DataView = CType(dgv.DataSource, DataView)
            If sButton <> "" Then
                For Each sTick As String In {"bSelect", "IsSelected"}
                    If dv.Table.Columns.Contains(sTick) Then dv(0)(sTick) = True
                Next
                dv(0).EndEdit()
                dgv.CurrentCell = dgv.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                Dim oButton As Object = GetType(callarel.frmManager).GetField("_" & sButton, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
                GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
                Wait(2)
            End If
            tblListed = CType(dgv.DataSource, DataView).ToTable()
        Finally
            oTimer.Dispose()
            Console.SetOut(oOut)
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm AndAlso f.Visible AndAlso Not f.GetType().Name.StartsWith("frmMain")).ToList()
                oForm.Dispose()
            Next
            If frm IsNot Nothing Then frm.Dispose()
            oServer.Stop()
            File.Delete(sDataFile)
            cSession.dsSaleEmptyCache = Nothing
            cSession.SupplierList = Nothing
            cSession.LocationList = Nothing
            SignOutOfTheSession()
        End Try
        sLog = oLog.ToString()
        Return lstMessages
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
