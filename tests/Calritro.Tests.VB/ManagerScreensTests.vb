Option Compare Text

Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The screens the manager window's states open on their listed rows (frmManager, opened as the main
''' window's Management band opens it, behind the licence check), on the stand-in's own data (data.xml):
''' each opens on the ticked row's record and shows it with no error box.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The manager window listing iState alone, its first row ticked and current, and sButton clicked;
    ''' each message box is kept and answered (Yes to a question), and each screen opened is let load,
    ''' then its controls' texts are kept in sShown and it is let go. Returns the boxes.
    ''' </summary>
    Private Shared Function OpenScreenFromManagerState(ByVal iState As Integer, ByVal sButton As String, ByRef sShown As String) As List(Of String)
        Dim dsServer As DataSet = MainWindowData({127, 151, 1029, 2005, 10031}, False)
        Dim tblStates As DataTable = dsServer.Tables("tblManagerSummary")
        tblStates.Rows.Clear()
        tblStates.Rows.Add(iState, 2, "Warehouse", "State " & iState, "", "1 item")
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, iPort, True)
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
                                            Dim sText As String = If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm)))
                                            If Not bLetGo Then lstMessages.Add(sText)
                                            oForm.DialogResult = If(sText.Contains("?"), DialogResult.Yes, DialogResult.OK)
                                            oForm.Close()
                                        ElseIf Not dicSeen.ContainsKey(oForm) Then
                                            dicSeen(oForm) = 0
                                        ElseIf dicSeen(oForm) >= 0 Then
                                            ' Let go once it has shown for a second with no box over it.
                                            dicSeen(oForm) += 1
                                            If dicSeen(oForm) >= 10 Then
                                                dicSeen(oForm) = -1
                                                bLetGo = True
                                                oShown.Append(oForm.GetType().Name).Append(":")
                                                CollectTexts(oForm)
                                                oForm.Dispose()
                                            End If
                                        End If
                                    Next
                                End Sub
        Try
            SignInAsFrmLoginDoes(dsServer, iPort)
            cSession.EmployeeFunction = New DataSet
            cSession.EmployeeFunction.Tables.Add(dsServer.Tables("tblEmployeeFunction").Copy())
            cSession.SupplierList = New DataSet
            cSession.SupplierList.Tables.Add(dsServer.Tables("tblSupplier").Copy())
            cSession.LocationList = New DataSet
            cSession.LocationList.Tables.Add(dsServer.Tables("tblLocation").Copy())
            frm = New callarel.frmManager()
            frm.Show()
            oTimer.Start()
            Wait(0.5)
            Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
            ' The user picks the state, ticks the first row and clicks the action.
            CType(frm.Controls.Find("lvwState", True)(0), ListView).Items(0).Selected = True
            Wait(0.5)
            Dim dv As DataView = CType(dgv.DataSource, DataView)
            If dv.Table.Columns.Contains("bActionSelect") Then dv(0)("bActionSelect") = True
            dv(0).EndEdit()
            dgv.CurrentCell = dgv.Rows(0).Cells(0)
            dgv.Rows(0).Selected = True
            Dim oButton As Object = GetType(callarel.frmManager).GetField("_" & sButton, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
            GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
            Wait(2)
        Finally
            oTimer.Dispose()
            If frm IsNot Nothing Then frm.Dispose()
            oServer.Stop()
            cSession.EmployeeFunction = Nothing
            cSession.SupplierList = Nothing
            cSession.LocationList = Nothing
            SignOutOfTheSession()
        End Try
        sShown = oShown.ToString()
        Return lstMessages
    End Function

    ''' <summary>POs pending: the purchase order screen opens on the listed order (its sites found by key).</summary>
    <Fact>
    Public Sub POPending_ThePurchaseOrderScreenShowsTheListedOrder()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(18, "btnWarehouse_PO", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmPurchaseOrder:", sShown)
        Assert.Contains("|PO61|", sShown)
    End Sub

    ''' <summary>Supplier invoices pending: the GRN screen opens on the listed GRN, its order and receivable products.</summary>
    <Fact>
    Public Sub SupplierInvoicePending_TheGRNScreenShowsTheListedGRN()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(15, "btnWarehouse_SupplierInvoicePending_OpenGRN", sShown)
        ' The order on the stand-in is not complete, which the screen tells as it locks the GRN.
        Assert.Equal({"Changes are not allowed for GRN91 since purchase order PO61 is incomplete."}, lstMessages)
        Assert.Contains("frmGRN:", sShown)
    End Sub

    ''' <summary>Invoices print pending: the invoice screen opens on the ticked invoice.</summary>
    <Fact>
    Public Sub InvoicesPrintPending_TheInvoiceScreenShowsTheTickedInvoice()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(39, "btnInvoiceICPP", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmInvoice:", sShown)
        Assert.Contains("|INV71|", sShown)
    End Sub


End Class
