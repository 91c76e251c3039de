Option Compare Text

Imports System.Reflection

''' <summary>
''' The main window's buttons, each clicked behind the licence check, that needed the server's
''' answers to open their screens.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The dashboard's Today button of the company targets (shown to a company manager), with the
    ''' Sales_Targets right (143): the target breakdown lists the server's sites with their GP
    ''' against target (GPKeyIndicatorsBreakdown's GPBreakdown) and no error box.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_TargetBreakdownListsTheServersSiteGP()
        Dim lstErrors As New List(Of Exception)
        Dim sSite As String = Nothing
        Dim oAchieved As Object = Nothing
        Dim dsServer As DataSet = MainWindowData({143, 2005}, False)
        dsServer.Tables("tblEmployee").Rows(0)("bCompanyManagement") = True
        Dim lstMessages As List(Of String) = RunMain(dsServer, lstErrors,
            Sub(oMain)
                ' The key indicators' load hides the breakdown buttons and the company policy check
                ' of the secondary load shows them; the two workers end in either order, so the
                ' check is run last, as the user who sees the button has it.
                GetType(callarel.frmMain).GetMethod("CheckPolicyForShowGPValues", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oMain, Nothing)
                oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find("btnLevel1Day", True)(0), Button).PerformClick))
            End Sub,
            Sub(oMain)
                Dim frm As callarel.frmTargetBreakDown = Application.OpenForms.OfType(Of callarel.frmTargetBreakDown)().FirstOrDefault()
                If frm Is Nothing Then Exit Sub
                Dim dgv As DataGridView = CType(frm.Controls.Find("dg_Breakdown", True)(0), DataGridView)
                sSite = CStr(dgv.Rows(0).Cells(0).Value)
                oAchieved = dgv.Rows(0).Cells(2).Value
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("Head Office", sSite)
        Assert.Equal(120D, CDec(oAchieved))
    End Sub

End Class
