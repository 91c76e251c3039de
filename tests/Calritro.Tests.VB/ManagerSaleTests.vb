Option Compare Text

Imports System.IO
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's sale side (frmManager, opened as the main window's Manager button opens
''' it, behind the licence check): a state picked in its list lists the stand-in's rows, a row is
''' ticked and an action sent for it. Each message box is answered Yes and kept.
''' </summary>
Partial Public Class MainTests

    Private Shared ReadOnly ManagerRights As Integer() = {62, 127, 1030, 1114, 1115, 2005}

    ''' <summary>
    ''' Opens frmManager against the stand-in holding data.xml with iState among the server's states,
    ''' picks that state and ticks the first row listed (sColumn, where the list has it); then runs
    ''' oAction on the window. The stand-in's call log and the message boxes are handed back.
    ''' </summary>
    Private Shared Sub RunManagerState(ByVal iState As Integer, ByVal sColumn As String, ByVal lstMessages As List(Of String), ByVal oLog As StringWriter, ByVal oAction As Action(Of callarel.frmManager), Optional ByVal sDoneMethod As String = "")
        Dim ds As DataSet = MainWindowData(ManagerRights, False)
        ' A server that carries the update out answers it True (the stand-in's value of a column named
        ' after the method).
        If sDoneMethod <> "" Then ds.Tables.Add("Done").Columns.Add(sDoneMethod, GetType(Boolean)).Table.Rows.Add(True)
        Dim tblStates As DataTable = ds.Tables("tblManagerSummary")
        tblStates.Rows.Clear()
        tblStates.Rows.Add(iState, 1, "Sales", "State " & iState, "", "1 item")
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ds, iPort, True)
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.Yes
                                        oBox.Close()
                                    Next
                                    ' A screen an action opens is noted and closed, as its user would close it.
                                    For Each oScreen As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                                        lstMessages.Add("screen " & oScreen.GetType().Name)
                                        oScreen.Close()
                                    Next
                                End Sub
        Dim frm As callarel.frmManager = Nothing
        Try
            SignInAsFrmLoginDoes(ds, iPort)
            cSession.EmployeeFunction = New DataSet
            cSession.EmployeeFunction.Tables.Add(ds.Tables("tblEmployeeFunction").Copy())
            oTimer.Start()
            frm = New callarel.frmManager
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
            Wait(1)
            Dim lvw As ListView = CType(GetType(callarel.frmManager).GetProperty("lvwState", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ListView)
            Dim lvi As ListViewItem = lvw.Items.Cast(Of ListViewItem).First(Function(i) CInt(i.Tag) = iState)
            lvi.Selected = True
            GetType(ListView).GetMethod("OnItemSelectionChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lvw, {New ListViewItemSelectionChangedEventArgs(lvi, lvi.Index, True)})
            Wait(0.5)
            Dim dgv As DataGridView = CType(GetType(callarel.frmManager).GetProperty("dgvDetails", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataGridView)
            Assert.True(dgv.Rows.Count > 0, "state " & iState & " lists no rows")
            If sColumn <> "" Then
                CType(dgv.DataSource, DataView)(0)(sColumn) = True
                CType(dgv.DataSource, DataView)(0).EndEdit()
            End If
            dgv.CurrentCell = dgv.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
            Console.SetOut(TextWriter.Synchronized(oLog))
            oAction(frm)
            Wait(1)
        Finally
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            oTimer.Dispose()
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm AndAlso f.Visible AndAlso Not f.GetType().Name.StartsWith("frmMain")).ToList()
                oForm.Dispose()
            Next
            If frm IsNot Nothing Then frm.Dispose()
            oServer.Stop()
            SignOutOfTheSession()
        End Try
    End Sub

    Private Shared Sub Click(ByVal frm As Form, ByVal sButton As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.GetType().GetProperty(sButton, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Authorisation pending: the ticked sale order is sent to SaleOrderAuthorise as a sale order
    ''' (process 1; the state's tag is the one the handler names ApproveSalesOrder), and the list
    ''' of unapproved sale orders is read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_AuthorisePending_AuthorisesTheTickedSaleOrder()
        Dim lstMessages As New List(Of String)
        Dim oLog As New StringWriter
        RunManagerState(7, "bSelect", lstMessages, oLog, Sub(frm) Click(frm, "btnSale_Authorized"), "SaleOrderAuthorise")
        Assert.Equal({"Are you sure you want to authorise the selected order(s)?", "Successfully updated."}, lstMessages.Take(2))
        Dim sLog As String = oLog.ToString()
        Assert.Contains("SaleOrderAuthorise SOIDs={=900} ", sLog)
        Assert.Contains(" SalorderTypeID=1 ", sLog)
        Assert.Matches("SaleOrderSearchForManagerImprovedByte iSiteID=1 iOrderStatusID=\d+ ChannelID=0 EmployeeID=1 iSaleOrderTypeID=1 ", sLog.Substring(sLog.IndexOf("SaleOrderAuthorise")))
    End Sub

    ''' <summary>
    ''' Validate pending: the ticked sale order is validated (SaleOrderValidate, passed).
    ''' </summary>
    <Fact>
    Public Sub Manager_ValidatePending_ValidatesTheTickedSaleOrder()
        Dim lstMessages As New List(Of String)
        Dim oLog As New StringWriter
        RunManagerState(34, "bSelect", lstMessages, oLog, Sub(frm) Click(frm, "btnOrderValidate"))
        Assert.Contains("SaleOrderValidate SOIDs={=900} EmployeeID=1 OrderValidateID=1 ", oLog.ToString())
    End Sub

    ''' <summary>
    ''' Dealer returns pending authorisation list the server's returns in their grid; the ticked
    ''' return is authorised (DealerReturnUpdateStatus) and the pending list read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnAuthorisePending_AuthorisesTheTickedReturn()
        Dim lstMessages As New List(Of String)
        Dim oLog As New StringWriter
        RunManagerState(42, "bSelect", lstMessages, oLog, Sub(frm) Click(frm, "btnDRAuthorisePendingAuthorise"))
        Assert.Equal({"Are you sure you want to authorise selected orders?", "Successfully updated."}, lstMessages)
        Dim sLog As String = oLog.ToString()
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
        Dim lstMessages As New List(Of String)
        Dim oLog As New StringWriter
        RunManagerState(41, "", lstMessages, oLog, Sub(frm) Click(frm, "btnpnlIncompleteDROpen"))
        Assert.Contains("screen frmDealerReturn", lstMessages)
        Assert.Matches("DealerReturnListForManagerByte .* iProductCategoryID=1 ", oLog.ToString())
    End Sub

    ''' <summary>
    ''' Requirement pending (single invoice orders): the server's list carries its tick column; the
    ''' ticked order's invoice is raised (CreateInvoicesForSaleOrder) and the list read again.
    ''' </summary>
    <Fact>
    Public Sub Manager_RequirementPending_RaisesTheTickedOrdersInvoice()
        Dim lstMessages As New List(Of String)
        Dim oLog As New StringWriter
        RunManagerState(30, "bSelect", lstMessages, oLog, Sub(frm) Click(frm, "btnRequirementPending_RaiseInvoices"), "CreateInvoicesForSaleOrder")
        Assert.Equal({"Successfully updated."}, lstMessages.Take(1))
        Dim sLog As String = oLog.ToString()
        Assert.Contains("CreateInvoicesForSaleOrder ", sLog)
        Assert.Contains("SingleInvoiceSaleOrderSearch ", sLog.Substring(sLog.IndexOf("CreateInvoicesForSaleOrder")))
    End Sub

End Class
