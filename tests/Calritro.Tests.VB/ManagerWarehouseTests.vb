Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's warehouse, purchasing, accounts and repair states (frmManager), opened as
''' the main window's Management band opens it, behind the licence check: each state lists the
''' server's rows, and a ticked row's action reaches the server with its IDs.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The manager window as the main window opens it, once its background load has set the
    ''' employee's rights, the server's lists and the sale cache in cSession (frmMain.12's
    ''' BackgroundWorker2) and its business service URLs (bgwSetBusinessServiceURLs).
    ''' </summary>
    Private Shared Function OpenManagerAsMainDoes(ByVal dsServer As DataSet) As callarel.frmManager
        callarel.mCommon.SaleInitialDataList()
        cSession.EmployeeFunction = New DataSet
        cSession.EmployeeFunction.Tables.Add(dsServer.Tables("tblEmployeeFunction").Copy())
        cSession.SupplierList = New DataSet
        cSession.SupplierList.Tables.Add(dsServer.Tables("tblSupplier").Copy())
        cSession.LocationList = New DataSet
        cSession.LocationList.Tables.Add(dsServer.Tables("tblLocation").Copy())
        cSession.EBusinessProcessList = New DataSet
        cSession.EBusinessProcessList.Tables.Add(dsServer.Tables("tblEbusinessProcess").Copy())
        cSession.BlankData = New DataSet
        cSession.BlankData.Tables.Add(dsServer.Tables("tblInventoryAudit").Copy())
        cSession.BlankData.Tables.Add(dsServer.Tables("tblInventoryAuditDetail").Copy())
        cSession.PaymentMethod = New DataSet
        cSession.PaymentMethod.Tables.Add(dsServer.Tables("tblPaymentMethod").Copy())
        cSession.ProductCategoryList = New DataSet
        cSession.ProductCategoryList.Tables.Add(dsServer.Tables("tblProductCategory").Copy())
        Common.SetBusinessServiceURL(1)
        Dim frm As New callarel.frmManager()
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' The manager window on the stand-in (data.xml) listing iState alone: the state is selected, the
    ''' first row of its list ticked and made current, and sButton clicked; each message box is kept and
    ''' answered (Yes to a question); each screen opened is let show for a second, noted by type in
    ''' lstForms, its controls' texts kept in sShown, and let go (the boxes of its closing are not
    ''' kept). A server that carries sDoneMethod out
    ''' answers it True (the stand-in's value of a column named after the method); iSettingOn is a
    ''' system setting turned on. With no sButton the state is only listed; a screen is handed to
    ''' oOnScreen, once it has shown, instead of being let go; tblListed gets the rows listed; the user
    ''' also holds iMoreRights; bTickByClick ticks the row by a click on its tick box; bAllStates lists
    ''' every state the server holds, and iStatesListed gets the states listed at the end. The
    ''' dealers' connections and the eBusiness processes name the stand-in as their own server. Returns the boxes; sLog gets the
    ''' stand-in's calls.
    ''' </summary>
    Private Shared Function ClickOnManagerState(ByVal iState As Integer, ByVal sButton As String, ByRef sLog As String, Optional ByVal lstForms As List(Of String) = Nothing, Optional ByVal sDoneMethod As String = "", Optional ByRef sShown As String = Nothing, Optional ByVal iSettingOn As Integer = 0, Optional ByRef tblListed As DataTable = Nothing, Optional ByVal oOnScreen As Action(Of Form) = Nothing, Optional ByVal iMoreRights As Integer() = Nothing, Optional ByVal bTickByClick As Boolean = False, Optional ByVal bAllStates As Boolean = False, Optional ByRef iStatesListed As Integer = 0, Optional ByVal iRow As Integer = 0, Optional ByVal oOnData As Action(Of DataSet) = Nothing, Optional ByVal oBeforeClick As Action(Of Form) = Nothing) As List(Of String)
        Dim dsServer As DataSet = MainWindowData({38, 62, 120, 127, 151, 1029, 1030, 1114, 1115, 2005, 10031}.Concat(If(iMoreRights, {})).ToArray(), False)
        If iSettingOn > 0 Then dsServer.Tables("tblSystemSetting").Rows.Add(iSettingOn, "Setting " & iSettingOn, "True")
        If oOnData IsNot Nothing Then oOnData(dsServer)
        If sDoneMethod <> "" Then dsServer.Tables.Add("Done").Columns.Add(sDoneMethod, GetType(Boolean)).Table.Rows.Add(True)
        Dim tblStates As DataTable = dsServer.Tables("tblManagerSummary")
        If Not bAllStates Then
            tblStates.Rows.Clear()
            tblStates.Rows.Add(iState, 2, "Warehouse", "State " & iState, "", "1 item")
        End If
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        For Each drDealer As DataRow In dsServer.Tables("tblDealerConnections").Rows
            drDealer("ServerURL") = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Next
        For Each drProcess As DataRow In dsServer.Tables("tblEBusinessProcess").Rows
            drProcess("AddressToSend") = drProcess("AddressToSend").ToString().Replace("127.0.0.1:8731", "127.0.0.1:" & iPort)
        Next
        Dim oServer As CalritroServices.Server = StartServer(dsServer, iPort, True)
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Dim lstMessages As New List(Of String)
        Dim oShown As New Text.StringBuilder
        Dim dicSeen As New Dictionary(Of Form, Integer)
        Dim bLetGo As Boolean = False
        Dim frm As callarel.frmManager = Nothing
        Dim CollectTexts As Action(Of Control) = Nothing
        CollectTexts = Sub(c As Control)
                           oShown.Append(c.Text).Append("|")
                           For Each cChild As Control In c.Controls
                               CollectTexts(cChild)
                           Next
                       End Sub
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm Is frm Then Continue For
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            Dim sText As String = If(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))), "")
                                            If Not bLetGo Then lstMessages.Add(sText)
                                            ' A box with no text asks a question whose resource string the .resx lacks.
                                            oForm.DialogResult = If(sText.Contains("?") OrElse sText = "", DialogResult.Yes, DialogResult.OK)
                                            oForm.Close()
                                        ElseIf Not dicSeen.ContainsKey(oForm) Then
                                            dicSeen(oForm) = 0
                                        ElseIf dicSeen(oForm) <= -100 Then
                                            dicSeen(oForm) -= 1
                                            If dicSeen(oForm) = -130 Then
                                                lstMessages.Add(oForm.GetType().Name & " stayed open")
                                                oForm.Dispose()
                                            End If
                                        ElseIf dicSeen(oForm) >= 0 Then
                                            ' Let go once it has shown for a second with no box over it.
                                            dicSeen(oForm) += 1
                                            If dicSeen(oForm) >= 10 Then
                                                dicSeen(oForm) = -1
                                                If lstForms IsNot Nothing Then lstForms.Add(oForm.GetType().Name)
                                                If oOnScreen IsNot Nothing Then
                                                    ' A step that throws fails the test instead of hanging it: its error
                                                    ' counts as a box and the screen is let go.
                                                    Dim oScreen As Form = oForm
                                                    oForm.BeginInvoke(Sub()
                                                                          Try
                                                                              oOnScreen(oScreen)
                                                                              ' Its steps done, it has 3 seconds to close.
                                                                              dicSeen(oScreen) = -100
                                                                          Catch ex As Exception
                                                                              lstMessages.Add(ex.ToString())
                                                                              oScreen.Dispose()
                                                                          End Try
                                                                      End Sub)
                                                    Continue For
                                                End If
                                                bLetGo = True
                                                oShown.Append(oForm.GetType().Name).Append(":")
                                                CollectTexts(oForm)
                                                oForm.Dispose()
                                            End If
                                        End If
                                    Next
                                End Sub
        Try
            Console.SetOut(TextWriter.Synchronized(oLog))
            SignInAsFrmLoginDoes(dsServer, iPort)
            cSession.PickListPrinter = "Printer 1"
            ' A PDF printer: mCommon.workInit shows no progress window for it.
            cSession.ReportPrinter = "PDF Printer 1"
            frm = OpenManagerAsMainDoes(dsServer)
            oTimer.Start()
            Wait(0.5)
            Dim lvw As ListView = CType(frm.Controls.Find("lvwState", True)(0), ListView)
            Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
            ' The user picks the state, ticks the first row and clicks the action.
            lvw.Items.Cast(Of ListViewItem).First(Function(i) CInt(i.Tag) = iState).Selected = True
            Wait(0.5)
            Dim dv As DataView = CType(dgv.DataSource, DataView)
            If sButton <> "" Then
                For Each sTick As String In {"bActionSelect", "bSelect", "IsSelected"}
                    If Not dv.Table.Columns.Contains(sTick) Then Continue For
                    If bTickByClick Then
                        ' As the user's click on the row's tick box raises it.
                        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = sTick OrElse c.Name = sTick).Index, iRow)})
                    Else
                        dv(iRow)(sTick) = True
                    End If
                Next
                If Not bTickByClick Then dv(iRow).EndEdit()
                dgv.CurrentCell = dgv.Rows(iRow).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                dgv.Rows(iRow).Selected = True
                Dim oButton As Control = CType(GetType(callarel.frmManager).GetField("_" & sButton, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), Control)
                Assert.True(oButton.Visible, sButton & " is not shown in state " & iState)
                If oBeforeClick IsNot Nothing Then oBeforeClick(frm)
                GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
                Wait(2)
                ' A slower machine takes longer to show a screen: wait (up to 30 seconds) until each one shown is let go or its steps are done.
                Dim dtUntil As Date = Date.Now.AddSeconds(30)
                While Date.Now < dtUntil AndAlso Application.OpenForms.Cast(Of Form).Any(Function(f) f IsNot frm AndAlso f.Visible AndAlso (Not dicSeen.ContainsKey(f) OrElse dicSeen(f) > -100))
                    Wait(2)
                End While
            End If
            tblListed = CType(dgv.DataSource, DataView).ToTable()
            iStatesListed = lvw.Items.Count
        Finally
            oTimer.Dispose()
            Console.SetOut(oOut)
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm AndAlso f.Visible).ToList()
                oForm.Dispose()
            Next
            If frm IsNot Nothing Then frm.Dispose()
            oServer.Stop()
            cSession.PickListPrinter = ""
            cSession.ReportPrinter = ""
            cSession.EmployeeFunction = Nothing
            cSession.SupplierList = Nothing
            cSession.LocationList = Nothing
            cSession.EBusinessProcessList = Nothing
            cSession.BlankData = Nothing
            cSession.PaymentMethod = Nothing
            cSession.ProductCategoryList = Nothing
            cSession.dsCache = Nothing
            cSession.dsSaleEmptyCache = Nothing
            cSession.SaleDespatchLookups = Nothing
            SignOutOfTheSession()
        End Try
        sLog = oLog.ToString()
        sShown = oShown.ToString()
        Return lstMessages
    End Function

    ''' <summary>
    ''' Pick lists pending: the ticked order's pick list is printed, its picked quantities saved first
    ''' (the list brings each order's lines related to it), with no error box.
    ''' </summary>
    <Fact>
    Public Sub PickListsPending_TheTickedOrdersPickListIsSavedAndPrinted()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(10, "btnWarehouse_PickListPending_PrintPickLists", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("SaleOrderDetailSaveWarehouseStatus dsChanges=DataSet[tblSaleByWarehouseStatusDetail(1)]", sLog)
        Assert.Contains("SaleOrderList iSaleOrderID=41", sLog)
    End Sub

    ''' <summary>Despatch pending: the ticked order's pick list is undone and saved.</summary>
    <Fact>
    Public Sub DespatchPending_TheTickedOrdersPickListIsUndone()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(11, "btnWarehouse_DespatchPending_UndoPickLists", sLog)
        Assert.Equal({"Are you sure you want to undo pick list?", "Successfully updated"}, lstMessages)
        Assert.Contains("DespatchListBySaleOrderID SaleOrderID=41", sLog)
        Assert.Contains("SaleOrderDetailSaveWarehouseStatus", sLog)
    End Sub

    ''' <summary>Despatch pending: the site allocation button offers the ticked order to a site (frmAssignSite).</summary>
    <Fact>
    Public Sub DespatchPending_SiteAllocationOpensTheAssignSiteScreen()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim lstMessages As List(Of String) = ClickOnManagerState(11, "btnSiteAllocateDespatch", sLog, lstForms, "", Nothing, 94)
        Assert.Empty(lstMessages)
        Assert.Contains("frmAssignSite", lstForms)
    End Sub

    ''' <summary>
    ''' Delivery pending: the ticked despatch is saved as delivered (status 7) and the user is told it
    ''' succeeded.
    ''' </summary>
    <Fact>
    Public Sub DeliveryPending_TheTickedDespatchIsMarkedDelivered()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(17, "btnWarehouse_DespatchDeliver", sLog)
        Assert.Equal({"Successfully Marked as delivered."}, lstMessages)
        Assert.Contains("DespatchList DespatchID=51", sLog)
        Assert.Contains("DespatchSave", sLog)
    End Sub

    ''' <summary>PO approval pending: the ticked purchase order is authorised.</summary>
    <Fact>
    Public Sub POApprovalPending_TheTickedOrderIsAuthorised()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(18, "btnWarehouse_Authorized", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("PurchaseOrderSelect PurchaseOrderID=61", sLog)
        Assert.Contains("PurchaseOrderUpdate dsChanges=DataSet[PurchaseOrder(1)", sLog)
    End Sub

    ''' <summary>Invoices pending: the ticked invoice is completed.</summary>
    <Fact>
    Public Sub InvoicesPending_TheTickedInvoiceIsCompleted()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(20, "btnCompleteInvoices", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("UpdateInvoiceStatusID dsChanges=DataSet[SerchedListOfInvoices(1)] bPrinted=False", sLog)
    End Sub

    ''' <summary>Repair items receive pending: the ticked item is marked received at the default repair location.</summary>
    <Fact>
    Public Sub DefectItemReceivePending_TheTickedItemIsMarkedReceived()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(47, "btnDefeitemReceiPendiMarkasReceived", sLog)
        Assert.Equal({"Are you sure you want to mark all the selected items as Received?", "Updated Successfully."}, lstMessages)
        Assert.Contains("RepairOrderStatusUpdate pRepairOrderStatusChange={ItemID=1011 LastUpdatedUserID=1 ObjectID=101 RepairOrderStatus=1 OwnerID=1}", sLog)
    End Sub

    ''' <summary>
    ''' PO supplier delivery pending: the Grn button receives the current PO in a new GRN (frmGRN, which
    ''' reads that order).
    ''' </summary>
    <Fact>
    Public Sub POSupplierDeliveryPending_GrnReceivesTheCurrentPO()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        ClickOnManagerState(19, "btnWarehouse_GRN", sLog, lstForms)
        Assert.Contains("frmGRN", lstForms)
        Assert.Contains("PurchaseOrderSelect PurchaseOrderID=61 ", sLog)
    End Sub

End Class
