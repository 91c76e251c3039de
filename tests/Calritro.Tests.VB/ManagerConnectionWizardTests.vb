Option Compare Text

Imports System.IO
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's suspended connections (frmManager state 45, opened as the main window's
''' Management band opens it, behind the licence check): the connection wizard opened on the ticked
''' connection's order saves the order's connection when it is finished; and the call centre's wizard
''' opened on a deal for a new connection.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Suspended connections: the Connection Wizard button opens the channel's wizard on the ticked
    ''' connection's order (no sale screen behind it); its OK saves the customer and then the order's
    ''' connection through SaleOrderSave, for a connection with no handset (row 0) and one whose order
    ''' holds a sold handset (row 1, read through DispatchedItemDetails).
    ''' </summary>
    <Theory>
    <InlineData(0, "SaleOrderSave")>
    <InlineData(1, "DispatchedItemDetails")>
    Public Sub SuspendedConnections_FinishingTheWizardSavesTheOrdersConnection(ByVal iRow As Integer, ByVal sCall As String)
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String), lstMessages As List(Of String)
        ' The main window's sign-in load leaves the customer fields the company makes mandatory (none).
        cSession.CustomerMandetoryFields = New DataSet
        cSession.CustomerMandetoryFields.Tables.Add("tblCustomerMandatoryField").Columns.Add("CustomerMandatoryFieldID", GetType(Integer))
        cSession.CustomerMandetoryFields.Tables(0).Columns.Add("bIsMandatory", GetType(Boolean))
        Try
            lstMessages = ListOnManagerState(45, "btnConnectionWizard", sLog, tblListed, lstScreens,
                               Sub(oForm)
                                   ' The user answers the customer's marketing question Yes and clicks OK.
                                   CType(oForm.Controls.Find("cmbMarketing", True)(0), ComboBox).SelectedIndex = 1
                                   CType(oForm.Controls.Find("pnlFotter", True)(0).Controls("btnOK"), Button).PerformClick()
                                   If oForm.DialogResult <> DialogResult.OK Then oForm.Close()
                               End Sub, Nothing, iRow)
        Finally
            cSession.CustomerMandetoryFields = Nothing
        End Try
        Assert.Equal({"frmCallCentreConnectionWizard"}, lstScreens)
        ' No box: the connection read from the server holds no tariff results of an earlier wizard, its saved
        ' tariff is not added to the tariff list a second time, and each tariff listed says whether the MRC threshold applies.
        Assert.Empty(lstMessages)
        ' The network is asked for the services of the connection's own tariff (not the list's blank row).
        Assert.Contains("GetAvailableServices pNetworkID=21 pPricePlan={Code=EE24}", sLog)
        Assert.Contains("CustomerSave dsChanges=DataSet[tblCustomer(1),", sLog)
        Assert.Matches("SaleOrderSave dsChanges=DataSet\[[^\]]*tblConnection\(1\),", sLog)
        Assert.Contains(sCall, sLog)
        Assert.DoesNotContain("fault", sLog)
    End Sub

    ''' <summary>
    ''' Suspended connections: the grid's menu item Connection wizard on a retail order's connection
    ''' opens the connection view, with no error box.
    ''' </summary>
    <Fact>
    Public Sub SuspendedConnections_TheMenusWizardOpensARetailOrdersConnection()
        Dim sLog As String = Nothing
        Dim lstScreens As New List(Of String)
        Dim lstMessages As List(Of String) = ClickOnManagerState(45, "btnSuspendConnectionSearch", sLog, lstScreens,
                                                                 oOnData:=Sub(ds)
                                                                                ds.Tables("tblConnectionSearch45").Rows(0)("ChannelID") = 1
                                                                                ' The site's retail channel sells from its stock site.
                                                                                ds.Tables("tblAllChannelList").Columns.Add("StockSiteID", GetType(Integer)).Table.Select("ChannelID = 1")(0)("StockSiteID") = 1
                                                                            End Sub,
                                                                 oBeforeClick:=Sub(frm) CType(GetType(callarel.frmManager).GetField("_tsmi_SC_ConnectionWizard", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ToolStripMenuItem).PerformClick())
        Assert.Empty(lstMessages)
        Assert.Equal({"frmConnectionView"}, lstScreens)
    End Sub

    ''' <summary>
    ''' SO46's wizard (the suspended connections' second row) moves through every page with Next, as a
    ''' user does: the customer page shows the customer's stored marketing answer (No) and is left, the
    ''' customer saved on leaving Proofs keeps the bank checked (no page change is refused), the credit
    ''' check is not asked for on entering Deal / Package, and Finish on Bolt-ons keeps the connection
    ''' with its tariff option and service (no "must be added" box).
    ''' </summary>
    <Fact>
    Public Sub SuspendedConnections_TheWizardMovesThroughEveryPageWithNextAndFinishKeepsTheConnection()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstPages As New List(Of String), iMarketing As Integer = -1
        Dim lstMessages As List(Of String)
        cSession.CustomerMandetoryFields = New DataSet
        cSession.CustomerMandetoryFields.Tables.Add("tblCustomerMandatoryField").Columns.Add("CustomerMandatoryFieldID", GetType(Integer))
        cSession.CustomerMandetoryFields.Tables(0).Columns.Add("bIsMandatory", GetType(Boolean))
        Try
            lstMessages = ListOnManagerState(45, "btnConnectionWizard", sLog, tblListed, Nothing,
                               Sub(oForm)
                                   iMarketing = CType(oForm.Controls.Find("cmbMarketing", True)(0), ComboBox).SelectedIndex
                                   Dim tcWizard As TabControl = CType(oForm.Controls.Find("tcConectionWizard", True)(0), TabControl)
                                   For i As Integer = 1 To 4
                                       CType(oForm.Controls.Find("btnNext", True)(0), Button).PerformClick()
                                       For j As Integer = 1 To 10
                                           Application.DoEvents()
                                           Threading.Thread.Sleep(20)
                                       Next
                                       lstPages.Add(tcWizard.SelectedTab.Name)
                                   Next
                                   CType(oForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                   If oForm.DialogResult <> DialogResult.OK Then oForm.Close()
                               End Sub, Nothing, 1)
        Finally
            cSession.CustomerMandetoryFields = Nothing
        End Try
        Assert.Equal(2, iMarketing)
        Assert.Equal({"tpgProofs", "tpgCreditCheck", "tpgProduct", "tpgBoltons"}, lstPages)
        Assert.Empty(lstMessages)
        Assert.Matches("SaleOrderSave dsChanges=DataSet\[[^\]]*tblConnection\(1\),", sLog)
    End Sub

    ''' <summary>
    ''' A new connection from the call centre (Sales band, Call Centre, New, Acme, Deal), as a user makes
    ''' it on the shipped data: the deal of Network One, or on the Handset &amp; Tariff Matrix tab Network
    ''' One's first handset on its first tariff or its second handset on its second tariff (the network's
    ''' handsets against its tariffs), opens the connection wizard on the order with that network, so Perform Credit Check vets Acme with that
    ''' network and shows it accepted (with no network the check did nothing). That handset by Browse and a
    ''' phone number on Deal / Package, then Bolt-ons fetches the services of the tariff's price plan; one option and
    ''' one service, Finish (with the Max MRC the check answered) and Complete save the order with its connection.
    ''' </summary>
    <Theory>
    <InlineData("CustomPanel1", "DealList strDealerCode=D1 DealID=1", 0, "EE24")>
    <InlineData("dgv", "SaleHandsetTariffMatrixByteList CountryID=1 SiteID=1 NetworkID=1", 0, "EE24")>
    <InlineData("dgv", "SaleHandsetTariffMatrixByteList CountryID=1 SiteID=1 NetworkID=1", 1, "EE12")>
    Public Sub CallCentreSale_ADealsNewConnectionIsCreditCheckedFinishedAndCompleted(ByVal sPick As String, ByVal sCall As String, ByVal iHandset As Integer, ByVal sPricePlan As String)
        Dim lstErrors As New List(Of Exception), oLog As New StringWriter, oOut As TextWriter = Console.Out
        Dim sStatus As String = Nothing
        Dim lstMessages As List(Of String)
        Dim Find = Function(sForm As String, sControl As String) Application.OpenForms.Cast(Of Form).First(Function(f) f.GetType().Name = sForm).Controls.Find(sControl, True)(0)
        ' A press on a control, as its Click handler takes it (a deal's panel, a button not on the open band).
        Dim Press = Sub(sForm As String, sControl As String) GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(sForm, sControl), {EventArgs.Empty})
        Dim Later = Sub(oMain As Form, sForm As String, sControl As String) oMain.BeginInvoke(New MethodInvoker(Sub() Press(sForm, sControl)))
        Dim sTab As String = GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", "")
        Console.SetOut(TextWriter.Synchronized(oLog))
        Try
            lstMessages = RunMain(MainWindowData({1030, 1031}, False), lstErrors,
                Sub(oMain) Later(oMain, "frmMain", "btnCallCentre"),
                Sub(oMain)
                    Press("frmSaleCallCentre", "btnNew")
                    Later(oMain, "frmSaleCallCentre", "btnCustomerSearch")
                End Sub,
                Sub(oMain) Press("frmDealerSearch", "btnSearch"),
                Sub(oMain)
                    CType(Find("frmDealerSearch", "dgvDetails"), DataGridView).CurrentCell = CType(Find("frmDealerSearch", "dgvDetails"), DataGridView).Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                    Press("frmDealerSearch", "btnSelect")
                End Sub,
                Sub(oMain) Later(oMain, "frmSaleCallCentre", "btnDeal"),
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(
                    Sub()
                        CType(Find("frmDealsandMatrix", "tcDealsandMatrix"), TabControl).SelectedIndex = If(sPick = "dgv", 1, 0)
                        Dim lstNetwork As ListBox = CType(Find("frmDealsandMatrix", "lstNetwork"), ListBox)
                        lstNetwork.SelectedIndex = Enumerable.Range(0, lstNetwork.Items.Count).First(Function(i) lstNetwork.GetItemText(lstNetwork.Items(i)) = "Network One")
                    End Sub)),
                Sub(oMain)
                    If sPick = "dgv" Then
                        ' The cell of the handset and its tariff (the first or second after the handset's eleven columns), clicked.
                        Dim dgv As DataGridView = CType(Find("frmDealsandMatrix", "dgv"), DataGridView)
                        dgv.CurrentCell = dgv(11 + iHandset, iHandset)
                        oMain.BeginInvoke(New MethodInvoker(Sub() GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(11 + iHandset, iHandset)})))
                    Else
                        Press("frmDealsandMatrix", sPick)
                    End If
                    Later(oMain, "frmDealsandMatrix", "btnOK")
                End Sub,
                Sub(oMain) Press("frmCallCentreConnectionWizard", "btnNext"),
                Sub(oMain)
                    CType(Find("frmCallCentreConnectionWizard", "chkProofShowPrevious"), CheckBox).Checked = True
                    CType(Find("frmCallCentreConnectionWizard", "dgvProof"), DataGridView).Rows(0).Cells("Select").Value = True
                    Press("frmCallCentreConnectionWizard", "btnNext")
                End Sub,
                Sub(oMain)
                    ' The check's progress window runs on a thread of its own, whose dialog Mono lets disable the
                    ' other windows only with the cross-thread check off.
                    Control.CheckForIllegalCrossThreadCalls = False
                    Press("frmCallCentreConnectionWizard", "btnCreditCheck")
                End Sub,
                Sub(oMain)
                    sStatus = Find("frmCallCentreConnectionWizard", "cmbCreditStatus").Text
                    Press("frmCallCentreConnectionWizard", "btnNext")
                    Later(oMain, "frmCallCentreConnectionWizard", "btnPhoneBrowse")
                End Sub,
                Sub(oMain)
                    CType(Find("frmConnectionProductSearch", "dgvProducts"), DataGridView).CurrentCell = CType(Find("frmConnectionProductSearch", "dgvProducts"), DataGridView).Rows(iHandset).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                    Press("frmConnectionProductSearch", "btnSelect")
                End Sub,
                Sub(oMain)
                    Find("frmCallCentreConnectionWizard", "txtPhoneNo").Text = "07700900123"
                    Find("frmCallCentreConnectionWizard", "txtRePhoneNo").Text = "07700900123"
                    Later(oMain, "frmCallCentreConnectionWizard", "btnNext")
                End Sub,
                Sub(oMain)
                    CType(Find("frmCallCentreConnectionWizard", "chkTariffOptions"), CheckedListBox).SetItemChecked(0, True)
                    CType(Find("frmCallCentreConnectionWizard", "chkServices"), CheckedListBox).SetItemChecked(0, True)
                    Later(oMain, "frmCallCentreConnectionWizard", "btnOK")
                End Sub,
                Sub(oMain) Later(oMain, "frmSaleCallCentre", "btnCompleteOrder"),
                Sub(oMain)
                End Sub)
        Finally
            Console.SetOut(oOut)
            PutBackDealsTab(sTab)
        End Try
        Assert.Empty(lstErrors)
        Assert.Contains(sCall, oLog.ToString())
        Assert.Contains("VetConsumer pNetworkID=1 pContractInfo={Applicant.DOBSpecified=True Applicant.Email=ann@acme.example Applicant.FirstName=Ann", oLog.ToString())
        Assert.Equal("Accepted", sStatus)
        Assert.Contains("GetAvailableServices pNetworkID=21 pPricePlan={Code=" & sPricePlan & "}", oLog.ToString())
        Assert.Matches("SaleOrderSave dsChanges=DataSet\[[^\]]*tblConnection\(1\),[^\]]*tblCreditCheck\(1\)", oLog.ToString())
        Assert.Contains("Sale order 901 is completed.", lstMessages)
    End Sub

    ''' <summary>
    ''' The deal picker's Handset &amp; Tariff Matrix tab for Network Two, which the network list flags for
    ''' a running-total matrix: its handsets against its tariffs come through HandsetTariffMatrixListForPivot
    ''' with the running table a cell's figures are read from, Regenerate combinations regenerates them, and
    ''' a cell's OK opens the contract wizard on Network Two with that tariff.
    ''' </summary>
    <Fact>
    Public Sub CallCentreSale_ARunningTotalMatrixCellOpensTheWizardOnItsNetwork()
        Dim lstErrors As New List(Of Exception), oLog As New StringWriter, oOut As TextWriter = Console.Out
        Dim sWizard As String = Nothing, lstMessages As List(Of String)
        Dim Find = Function(sForm As String, sControl As String) Application.OpenForms.Cast(Of Form).First(Function(f) f.GetType().Name = sForm).Controls.Find(sControl, True)(0)
        Dim Press = Sub(sForm As String, sControl As String) GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(sForm, sControl), {EventArgs.Empty})
        Dim sTab As String = GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", "")
        Console.SetOut(TextWriter.Synchronized(oLog))
        Try
            lstMessages = RunMain(MainWindowData({1030, 1031}, False), lstErrors,
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmMain", "btnCallCentre"))),
                Sub(oMain)
                    Press("frmSaleCallCentre", "btnNew")
                    oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmSaleCallCentre", "btnDeal")))
                End Sub,
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(
                    Sub()
                        CType(Find("frmDealsandMatrix", "tcDealsandMatrix"), TabControl).SelectedIndex = 1
                        CType(Find("frmDealsandMatrix", "lstNetwork"), ListBox).SelectedIndex = 1
                    End Sub)),
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmDealsandMatrix", "btnRegeneratecombinations"))),
                Sub(oMain)
                    Dim dgv As DataGridView = CType(Find("frmDealsandMatrix", "dgv"), DataGridView)
                    dgv.CurrentCell = dgv(3, 0)
                    oMain.BeginInvoke(New MethodInvoker(Sub() GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(3, 0)})))
                    oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmDealsandMatrix", "btnOK")))
                End Sub,
                Sub(oMain)
                    sWizard = Find("frmCallCentreConnectionWizard", "cmbTariffSearch").FindForm().Text & "/" & Find("frmCallCentreConnectionWizard", "cmbTariffSearch").Text
                    oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmCallCentreConnectionWizard", "btnCancel")))
                End Sub,
                Sub(oMain)
                End Sub)
        Finally
            Console.SetOut(oOut)
            PutBackDealsTab(sTab)
        End Try
        Assert.Empty(lstErrors)
        Assert.Contains("HandsetTariffMatrixListForPivot CountryID=1 SiteID=1 NetworkID=2", oLog.ToString())
        Assert.Contains("Regeneratecombinations CountryID=1 SiteID=1 NetworkID=2", oLog.ToString())
        Assert.Equal({"Successfully Generated"}, lstMessages.SkipWhile(Function(m) m <> "main window").Skip(1))
        Assert.Equal("network two /Network Two 24m tariff", sWizard)
    End Sub

    ''' <summary>
    ''' The main window's Deals button opens the deal picker for all channels: the deals of Network One
    ''' searched with two channels ticked are asked for those two channels.
    ''' </summary>
    <Fact>
    Public Sub Deals_SearchAsksForTheTickedChannels()
        Dim lstErrors As New List(Of Exception), oLog As New StringWriter, oOut As TextWriter = Console.Out
        Dim Find = Function(sForm As String, sControl As String) Application.OpenForms.Cast(Of Form).First(Function(f) f.GetType().Name = sForm).Controls.Find(sControl, True)(0)
        Dim Press = Sub(sForm As String, sControl As String) GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(sForm, sControl), {EventArgs.Empty})
        Dim sTab As String = GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", "")
        Console.SetOut(TextWriter.Synchronized(oLog))
        Try
            RunMain(MainWindowData({1030, 1031}, False), lstErrors,
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(Sub() Press("frmMain", "btnDeals"))),
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(
                    Sub()
                        CType(Find("frmDealsandMatrix", "tcDealsandMatrix"), TabControl).SelectedIndex = 0
                        Dim lstNetwork As ListBox = CType(Find("frmDealsandMatrix", "lstNetwork"), ListBox)
                        lstNetwork.SelectedIndex = Enumerable.Range(0, lstNetwork.Items.Count).First(Function(i) lstNetwork.GetItemText(lstNetwork.Items(i)) = "Network One")
                    End Sub)),
                Sub(oMain) oMain.BeginInvoke(New MethodInvoker(
                    Sub()
                        Dim clbChannels As CheckedListBox = CType(Find("frmDealsandMatrix", "clbChannels"), CheckedListBox)
                        clbChannels.SetItemChecked(0, True)
                        clbChannels.SetItemChecked(1, True)
                        Press("frmDealsandMatrix", "btnSearchDeals")
                    End Sub)),
                Sub(oMain)
                End Sub)
        Finally
            Console.SetOut(oOut)
            PutBackDealsTab(sTab)
        End Try
        Assert.Empty(lstErrors)
        Assert.Contains(" NetworkID=1 ChannelID=0 DealChannelID=0 ChannelIDList=1,2 ", oLog.ToString())
    End Sub

    ''' <summary>The deal picker keeps the tab last shown (a setting), for the pickers after it: put back as the test found it ("" none).</summary>
    Private Shared Sub PutBackDealsTab(ByVal sTab As String)
        If sTab <> "" Then
            SaveSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", sTab)
        ElseIf GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", "") <> "" Then
            DeleteSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID")
        End If
    End Sub

End Class
