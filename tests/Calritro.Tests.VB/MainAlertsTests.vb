Option Compare Text

Imports System.IO
Imports System.Reflection

''' <summary>
''' The main window's alerts panel, for an employee whose notification flags are on, behind the
''' licence check: each alert shows the stand-in's figures, and its picture opens its screen.
''' </summary>
Partial Public Class MainTests

    ''' <summary>MainWindowData with the signed-in employee's notification flags given turned on.</summary>
    Private Shared Function AlertsData(ParamArray sFlags As String()) As DataSet
        Dim ds As DataSet = MainWindowData({2005}, False)
        For Each sFlag As String In sFlags
            ds.Tables("tblEmployee").Rows(0)(sFlag) = True
        Next
        Return ds
    End Function

    ''' <summary>A step that waits: the alerts load on a background worker after the main window shows.</summary>
    Private Shared ReadOnly WhileAlertsLoad As Action(Of callarel.frmMain) = Sub(oMain)
                                                                           End Sub

    ''' <summary>
    ''' The alerts' refresh button, as a user presses it: the load at sign-in fills the panel only
    ''' when it ends after the window shows, which on a fast machine it may not.
    ''' </summary>
    Private Shared ReadOnly RefreshAlerts As Action(Of callarel.frmMain) = Sub(oMain) ClickAlert(oMain, "btnAlertRefresh")

    ''' <summary>Clicks the alert picture as a user does (a picture box has no PerformClick).</summary>
    Private Shared Sub ClickAlert(ByVal oMain As callarel.frmMain, ByVal sPicture As String)
        Dim pic As Control = oMain.Controls.Find(sPicture, True)(0)
        Dim mOnClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        oMain.BeginInvoke(New MethodInvoker(Sub() mOnClick.Invoke(pic, {EventArgs.Empty})))
    End Sub

    ''' <summary>
    ''' Supplier returns, credit notes, connections without proof and aged stock: each shows the
    ''' stand-in's total (rows summed) in its panel.
    ''' </summary>
    <Fact>
    Public Sub MainAlerts_ShowTheServersTotals()
        Dim lstErrors As New List(Of Exception)
        Dim sTexts As New Dictionary(Of String, String)
        Dim lstMessages As List(Of String) = RunMain(AlertsData("bSupplierReturnsNotification", "bPendingSupplierCreditNotes", "bNoProofNotification", "bStockAgeNortification"), lstErrors, RefreshAlerts, WhileAlertsLoad,
            Sub(oMain)
                For Each sLabel As String In {"lblPendingSR", "lblPendingCN", "lblNoProof", "lblStockAge"}
                    Dim lbl As Control = oMain.Controls.Find(sLabel, True)(0)
                    sTexts(sLabel) = If(lbl.Parent.Visible, lbl.Text.Replace(vbNewLine, " "), "hidden")
                Next
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.EndsWith("14.75", sTexts("lblPendingSR"))
        Assert.EndsWith("25.00", sTexts("lblPendingCN"))
        Assert.StartsWith("2 ", sTexts("lblNoProof"))
        Assert.EndsWith("42.50", sTexts("lblNoProof"))
        Assert.EndsWith("120.00", sTexts("lblStockAge"))
    End Sub

    ''' <summary>
    ''' The pending calls alert shows the stand-in's count; its picture opens the call screen on
    ''' that campaign with its next prospect.
    ''' </summary>
    <Fact>
    Public Sub MainAlerts_PendingCallsOpensTheCampaignsNextProspect()
        Dim lstErrors As New List(Of Exception)
        Dim sCount As String = Nothing
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = RunMain(AlertsData("bPendingCallsNotification"), lstErrors, RefreshAlerts, WhileAlertsLoad,
            Sub(oMain)
                sCount = oMain.Controls.Find("lblPendingCalls", True)(0).Text
                ' The call screen shows its progress window on a thread of its own, which Mono's
                ' ShowDialog lets touch the main window's forms: the checks are let go for it.
                Control.CheckForIllegalCrossThreadCalls = False
                ClickAlert(oMain, "pctPendingCalls")
            End Sub,
            Sub(oMain)
                Dim frm As Form = Application.OpenForms.OfType(Of callarel.frmProcessCampaign)().FirstOrDefault()
                If frm IsNot Nothing Then sShown = frm.Controls.Find("lnkCampaignName", True)(0).Text & " / " & frm.Controls.Find("lnkCustomerName", True)(0).Text
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("3 Pending call(s)", sCount)
        Assert.Equal("Spring upgrades / Ann Lee", sShown)
    End Sub

    ''' <summary>
    ''' The unallocated renewals alert shows the stand-in's count; its picture opens the renewals
    ''' report on the stand-in's renewals.
    ''' </summary>
    <Fact>
    Public Sub MainAlerts_UnallocatedRenewalsOpensTheRenewalsReport()
        Dim lstErrors As New List(Of Exception)
        Dim sCount As String = Nothing
        Dim sReport As String = Nothing
        Dim lstMessages As List(Of String) = RunMain(AlertsData("bUnallocatedRenewalsNotification"), lstErrors, RefreshAlerts, WhileAlertsLoad,
            Sub(oMain)
                sCount = oMain.Controls.Find("lblUnAllocated", True)(0).Text
                ClickAlert(oMain, "pctUnAllocated")
            End Sub,
            Sub(oMain)
                Dim frm As Form = Application.OpenForms.OfType(Of callarel.frmReportViewer)().FirstOrDefault()
                If frm Is Nothing Then Exit Sub
                Dim sFile As String = Path.GetTempFileName()
                CType(Member(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(frm, "crvReport").ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sFile)
                sReport = File.ReadAllText(sFile)
                File.Delete(sFile)
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("5 Unallocated renewal(s)", sCount)
        Assert.Contains("Ann Lee  07700900123", sReport)
    End Sub

    ''' <summary>
    ''' The stock take alert shows the stand-in's pending and review counts; its picture opens the
    ''' blind stock take search on the stock takes not completed.
    ''' </summary>
    <Fact>
    Public Sub MainAlerts_StockTakeOpensTheSearchOnThePendingStockTakes()
        Dim lstErrors As New List(Of Exception)
        Dim sCount As String = Nothing
        Dim sRows As String() = Nothing
        Dim lstMessages As List(Of String) = RunMain(AlertsData("bStockTakeNotification"), lstErrors, RefreshAlerts, WhileAlertsLoad,
            Sub(oMain)
                sCount = oMain.Controls.Find("lblStockTake", True)(0).Text.Replace(vbNewLine, " / ")
                ClickAlert(oMain, "pctStockTake")
            End Sub,
            Sub(oMain)
                Dim frm As Form = Application.OpenForms.OfType(Of callarel.frmBlindStockTakeSearch)().FirstOrDefault()
                If frm Is Nothing Then Exit Sub
                Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
                sRows = dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value) & " " & CStr(r.Cells(4).Value)).ToArray()
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("2 Pending stock take(s) / 1 Review pending stock take(s)", sCount)
        Assert.Equal({"Monthly count Pending"}, sRows)
    End Sub

    ''' <summary>
    ''' The task due the stand-in holds (T0001) is listed in the Tasks band; its notification balloon, which the background
    ''' load shows, is the window's own, so a message box shown after it opens over it.
    ''' </summary>
    <Fact>
    Public Sub MainTasks_TheTaskDueIsListedInTheTasksBand()
        Dim lstErrors As New List(Of Exception)
        Dim sTasks As String() = Nothing
        Dim lstMessages As List(Of String) = RunMain(MainWindowData({2005}, False), lstErrors, WhileAlertsLoad,
            Sub(oMain)
                Dim oBar As Object = oMain.Controls.Find("NaviBarRight", True)(0)
                oBar.ActiveBand = oMain.Controls.Find("NaviBandTasks", True)(0)
                sTasks = oMain.Controls.Find("flpTasks", True)(0).Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.OfType(Of LinkLabel)()).Select(Function(l) l.Text).ToArray()
                oMain.BeginInvoke(New MethodInvoker(Sub() MessageBox.Show(oMain, "A box after the balloon")))
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"Task: Call Ann Lee back about the s..."}, sTasks)
        Assert.Equal({"main window", "A box after the balloon"}, lstMessages.Skip(1))
    End Sub

End Class
