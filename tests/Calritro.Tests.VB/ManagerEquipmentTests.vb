Option Compare Text

Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's equipment listing, proofs review, dealer approval and incomplete returns
''' states (frmManager states 46, 22, 52 and 21), opened as the main window's Management band opens
''' it, behind the licence check, on the stand-in's own data (data.xml).
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Equipment pending: Set Equipment registers the ticked connection's handset with the network
    ''' service the eBusiness process names, and saves the network's answer as the connection's
    ''' transaction.
    ''' </summary>
    <Fact>
    Public Sub EquipmentPending_SetEquipmentRegistersTheTickedConnection()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(46, "btnSetEquipment", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("wsNetworkIntegration SetEquipment pNetworkID=1 pEquipment={IMEI=350000000000001 SIMSerial=8944000000000000001 TransactionID=} pAuthentication={UserName=calritro ", sLog)
        Assert.Contains("SaveNetworkIntegTransaction dsChanges=DataSet[tblNetworkIntegTransaction(1)]", sLog)
        ' The progress window's last tick (which closes it) comes before the lists reload, and none after:
        ' under Mono its thread, sharing the X connection, would hang the reload.
        Dim iReload As Integer = sLog.IndexOf("SearchEquipmentPendingConnectionsByte", sLog.IndexOf("wsNetworkIntegration SetEquipment"))
        Assert.Contains("Timer tiks", sLog.Substring(0, iReload))
        Assert.DoesNotContain("Timer tiks", sLog.Substring(iReload))
    End Sub

    ''' <summary>
    ''' ClickOnManagerState on a state that lists only when its own Search is clicked (22, 52): once the
    ''' state is picked, the user clicks sSearch and, where the list ticks by its Select column, ticks
    ''' the first row by a click on its Select cell; then sButton is clicked on that row as ClickOnManagerState clicks it (tblListed gets the rows listed at the end).
    ''' </summary>
    Private Shared Function ClickAfterSearchOnManagerState(ByVal iState As Integer, ByVal sSearch As String, ByVal sButton As String, ByRef sLog As String, Optional ByVal lstForms As List(Of String) = Nothing, Optional ByVal sDoneMethod As String = "", Optional ByRef sShown As String = Nothing, Optional ByVal oOnScreen As Action(Of Form) = Nothing, Optional ByVal iMoreRights As Integer() = Nothing, Optional ByRef tblListed As DataTable = Nothing) As List(Of String)
        Dim bSearched As Boolean = False
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim frm As callarel.frmManager = Application.OpenForms.OfType(Of callarel.frmManager).FirstOrDefault()
                                    If bSearched OrElse frm Is Nothing OrElse CType(frm.Controls.Find("lvwState", True)(0), ListView).SelectedItems.Count = 0 Then Exit Sub
                                    bSearched = True
                                    GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.Controls.Find(sSearch, True)(0), {EventArgs.Empty})
                                    Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
                                    If dgv.Columns.Contains("Select") Then GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("Select").Index, 0)})
                                End Sub
        oTimer.Start()
        Try
            Return ClickOnManagerState(iState, sButton, sLog, lstForms, sDoneMethod, sShown, 0, tblListed, oOnScreen, iMoreRights)
        Finally
            oTimer.Dispose()
        End Try
    End Function

    ''' <summary>Proofs review pending: Review opens the proof review on the ticked connection.</summary>
    <Fact>
    Public Sub ProofsReviewPending_ReviewOpensOnTheTickedConnection()
        Dim sLog As String = Nothing, sShown As String = Nothing
        Dim lstForms As New List(Of String)
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(22, "btn20Search", "btnProofsReview", sLog, lstForms, "", sShown)
        Assert.Empty(lstMessages)
        Assert.Equal({"frmProofReviewPending"}, lstForms)
        Assert.Contains("|Phone number: 07700900001    Site: Head Office|", sShown)
        Assert.Contains("ProofList iConnectionID=1 iCustomerID=1 ", sLog)
    End Sub

    ''' <summary>Proofs review pending: the review lists the connection's proof, its Save (Reviewed, Good, a comment) is saved, and the list shows the review.</summary>
    <Fact>
    Public Sub ProofsReviewPending_TheReviewSavedIsListed()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing, iProofs As Integer = -1
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(22, "btn20Search", "btnProofsReview", sLog, Nothing, "", Nothing,
                                                                            Sub(frm As Form)
                                                                                iProofs = CType(CType(frm.Controls.Find("dgvProofs", True)(0), DataGridView).DataSource, DataTable).Rows.Count
                                                                                CType(frm.Controls.Find("cmbStatus", True)(0), ComboBox).SelectedValue = 2
                                                                                CType(frm.Controls.Find("cmbQuality", True)(0), ComboBox).SelectedValue = 1
                                                                                frm.Controls.Find("txtComment", True)(0).Text = "Passport checked"
                                                                                CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                                frm.Close()
                                                                            End Sub, Nothing, tblListed)
        Assert.Equal(1, iProofs)
        Assert.Equal({"Proof review successfully saved."}, lstMessages)
        Assert.Equal({"Reviewed", "Good", "Passport checked"}, {tblListed.Rows(0)("ProofReviewStatus"), tblListed.Rows(0)("Quality"), tblListed.Rows(0)("ProofComment")})
    End Sub

    ''' <summary>Proofs review pending: the state's own Search lists, and Mark as reviewed updates the ticked connection's review and lists again.</summary>
    <Fact>
    Public Sub ProofsReviewPending_MarkAsReviewedUpdatesTheTickedConnection()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(22, "Button3", "btnMarkAsReview", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("ProofReviewStatusUpdate iConnectionID=1 iProofReviewStatusID=2 ", sLog)
        Assert.Contains("ProofReviewPendingList ", sLog.Substring(sLog.IndexOf("ProofReviewStatusUpdate")))
    End Sub

    ''' <summary>Dealer approval: Approve checks the ticked dealer's details and approves it.</summary>
    <Fact>
    Public Sub DealerApproval_ApproveApprovesTheTickedDealer()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(52, "ButtonSearch26", "ButtonDealer2", sLog, Nothing, "UpdateRejectedDealer")
        Assert.Equal({"Dealer approved successfully!"}, lstMessages)
        Assert.Contains("CustomerList iID=1 ", sLog)
        Assert.Contains("UpdateRejectedDealer DealerID=1 Reason= RejectUser=System Administrator strDealerCode=D1 bUpdateRejectedDealer=True", sLog)
    End Sub

    ''' <summary>Dealer approval: Reject opens the rejection of the ticked dealer, which sends the reason typed.</summary>
    <Fact>
    Public Sub DealerApproval_RejectSendsTheReasonTyped()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(52, "ButtonSearch26", "ButtonDealer3", sLog, lstForms, "UpdateRejectedDealer", Nothing,
                                                                            Sub(frm As Form)
                                                                                frm.Controls.Find("txtReason", True)(0).Text = "No trade references"
                                                                                CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                            End Sub)
        Assert.Equal({"frmRejectionReason"}, lstForms)
        Assert.Equal({"Dealer rejected successfully!"}, lstMessages)
        Assert.Contains("UpdateRejectedDealer DealerID=1 Reason=No trade references RejectUser=System Administrator strDealerCode=D1 bUpdateRejectedDealer=False", sLog)
    End Sub

    ''' <summary>
    ''' Incomplete returns: the return raised on SR42's invoice INV71 (the charger ticked, Return and
    ''' the return options' Return pressed) is completed, and Complete hands it to the till: the retail
    ''' screen opens as a return for the original sale's customer, the charger refunded (-12.00), and
    ''' closes on Yes to its close question with no error box.
    ''' The user holds the till's rights that it checks as it opens (GP 79, sale date 80, cash back 1009,
    ''' proofs 1046, layaway 1055 and its cancel 1172).
    ''' </summary>
    <Fact>
    Public Sub IncompleteReturns_CompleteHandsTheReturnToTheTill()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String), lstShown As New List(Of String)
        Dim oTill As Form = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(21, "btnCunsumer_IncomplteReturns_Raise", sLog, tblListed, lstScreens,
            Sub(frm As Form)
                If TypeOf frm Is callarel.frmSaleReturnOptions Then
                    Member(Of TextBox)(frm, "txtRANumber").Text = "RA42"
                    Member(Of Button)(frm, "btnReturn").PerformClick()
                ElseIf TypeOf frm Is callarel.frmSaleReturn Then
                    Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSearchresult")
                    Dim dvFound As DataView = CType(dg.DataSource, DataView)
                    dg.CurrentRowIndex = 0
                    Dim rCell As Drawing.Rectangle = dg.GetCellBounds(0, 0)
                    GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dg, {New MouseEventArgs(MouseButtons.Left, 1, rCell.X + 5, rCell.Y + 5, 0)})
                    frm.BindingContext(dvFound).EndCurrentEdit()
                    Member(Of Button)(frm, "btnReturn").PerformClick()
                    Member(Of Button)(frm, "btnComplete").PerformClick()
                ElseIf TypeOf frm Is callarel.frmSale Then
                    Dim dvLines As DataView = CType(GetType(callarel.frmRetailNew).GetField("dvSOD", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataView)
                    lstShown.Add(frm.Text & ": " & frm.Controls.Find("txtCustomerName", True)(0).Text & " " & frm.Controls.Find("txtMainTotal", True)(0).Text)
                    lstShown.Add(String.Join(",", dvLines.Cast(Of DataRowView).Select(Function(r) r("ProductID") & " x" & r("Quantity"))))
                    oTill = frm
                    Member(Of Button)(frm, "btnClose").PerformClick()
                End If
            End Sub, {79, 80, 1009, 1046, 1055, 1149, 1172})
        Assert.Equal({callarel.mCommon.GetResourceString("frmSale_CloseConfirm")}, lstMessages)
        Assert.True(oTill.IsDisposed)
        Assert.Equal({"frmSaleReturn", "frmSaleReturnOptions", "frmSale"}, lstScreens)
        Assert.Equal({"sale order - retail: Acme Ltd -12.00", "7 x-1"}, lstShown)
        Assert.Contains("SaleOrderList iSaleOrderID=41 ", sLog)
    End Sub

End Class
