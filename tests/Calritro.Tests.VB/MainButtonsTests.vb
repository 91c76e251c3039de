Option Compare Text

''' <summary>
''' The main window's buttons, clicked as a user clicks them behind the licence check.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' The Accounts band's Product Commission Setup, with the staff commission module on (setting
    ''' 118): the screen opens on the stock service's product categories, which come with no
    ''' department, and lists them with no error box.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_ProductCommissionSetupListsTheServersCategories()
        Dim lstErrors As New List(Of Exception)
        Dim lstCategories As List(Of String) = Nothing
        Dim dsServer As DataSet = MainWindowData({2084, 2005}, False)
        Dim drSetting As DataRow = dsServer.Tables("tblSystemSetting").NewRow()
        drSetting("SystemSettingID") = 118
        drSetting("Name") = "Staff commission"
        drSetting("Value") = "True"
        dsServer.Tables("tblSystemSetting").Rows.Add(drSetting)
        Dim lstMessages As List(Of String) = RunMain(dsServer, lstErrors,
            Sub(oMain)
                Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                oBar.ActiveBand = oMain.Controls.Find("NaviBandAccounts", True)(0)
                oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find("btnProductCommissionSetup", True)(0), Button).PerformClick))
            End Sub,
            Sub(oMain)
                Dim frm As Form = Application.OpenForms.OfType(Of Calritro.View.StaffCommission.frmProductCommissionSetup)().FirstOrDefault()
                If frm Is Nothing Then Exit Sub
                Dim cmb As ComboBox = CType(frm.Controls.Find("cmbProductCategory", True)(0), ComboBox)
                lstCategories = cmb.Items.Cast(Of Object).Select(Function(o) cmb.GetItemText(o)).ToList()
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.NotNull(lstCategories)
        Assert.Contains("Mobile Phones", lstCategories)
    End Sub

    ''' <summary>
    ''' Sign Out after the main window has shown a message box (Product Commission Setup with the
    ''' module off) and no screen is open: it opens the sign-in form, with no "screens are still
    ''' open" refusal.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_SignOutAfterAMessageBoxOpensTheSignIn()
        Dim lstErrors As New List(Of Exception)
        Dim bSignIn As Boolean = False
        Dim Click = Sub(oMain As callarel.frmMain, sBand As String, sButton As String)
                        Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                        If sBand <> "" Then oBar.ActiveBand = oMain.Controls.Find(sBand, True)(0)
                        oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find(sButton, True)(0), Button).PerformClick))
                    End Sub
        ' The staff commission module (setting 118) is off.
        Dim dsServer As DataSet = MainWindowData({2084, 2005, 2006}, False)
        dsServer.Tables("tblSystemSetting").Select("SystemSettingID = 118")(0)("Value") = "False"
        Dim lstMessages As List(Of String) = RunMain(dsServer, lstErrors,
            Sub(oMain) Click(oMain, "NaviBandAccounts", "btnProductCommissionSetup"),
            Sub(oMain) Click(oMain, "", "btnSignOut"),
            Sub(oMain) bSignIn = Application.OpenForms.OfType(Of callarel.frmLogin)().Any(Function(f) f.Visible))
        Assert.Empty(lstErrors)
        Assert.StartsWith("This module has not yet been enabled.", lstMessages(2))
        Assert.Equal(3, lstMessages.Count)
        Assert.True(bSignIn)
    End Sub

End Class
