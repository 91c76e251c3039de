Option Compare Text

Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The manager window's actions on its lists and the repair order it opens (callarel's
''' frmRepairOrder, which gives the repair part's form its screens), on the stand-in's shipped data
''' (data.xml and data.manager.xml).
''' </summary>
Partial Public Class MainTests

    ''' <summary>The user's click on a control of a screen, found by its name.</summary>
    Private Shared Sub Press(ByVal frm As Form, ByVal sName As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.Controls.Find(sName, True)(0), {EventArgs.Empty})
    End Sub

    ''' <summary>A member of a screen or of one of its panes, by name, however it is declared.</summary>
    Private Shared Function Part(ByVal oOwner As Object, ByVal sName As String) As Object
        For Each t As Type In {oOwner.GetType(), oOwner.GetType().BaseType}
            Dim oProperty As PropertyInfo = t.GetProperty(sName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If oProperty IsNot Nothing Then Return oProperty.GetValue(oOwner)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Dealer approval: approving a listed dealer sends its ID and tells the outcome; the dealer
    ''' screen is offered only for dealers whose details are incomplete, so no empty new dealer opens.
    ''' </summary>
    <Fact>
    Public Sub DealerApproval_ApprovingAListedDealerOpensNoEmptyDealerScreen()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(52, "ButtonSearch26", "ButtonDealer2", sLog, lstForms, "", Nothing, Nothing, {275, 128})
        Assert.Contains("UpdateRejectedDealer DealerID=1 ", sLog)
        Assert.Single(lstMessages, Function(s) s.StartsWith("Dealer approved successfully!") OrElse s.StartsWith("Error in dealer approval!"))
        Assert.DoesNotContain("frmDealer", lstForms)
    End Sub

    ''' <summary>
    ''' Dealer approval: rejecting a listed dealer takes the reason in the rejection screen and sends
    ''' it with the dealer's ID, and tells the outcome.
    ''' </summary>
    <Fact>
    Public Sub DealerApproval_RejectingAListedDealerSendsTheReason()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim lstMessages As List(Of String) = ClickAfterSearchOnManagerState(52, "ButtonSearch26", "ButtonDealer3", sLog, lstForms, "", Nothing,
                                                                             Sub(frm As Form)
                                                                                 frm.Controls.Find("txtReason", True)(0).Text = "Incomplete trading details"
                                                                                 Press(frm, "btnSave")
                                                                             End Sub)
        Assert.Equal({"frmRejectionReason"}, lstForms)
        Assert.Contains("UpdateRejectedDealer DealerID=1 Reason=Incomplete trading details ", sLog)
        Assert.Equal({"Dealer rejected successfully!"}, lstMessages)
    End Sub

    ''' <summary>
    ''' Repair in progress: the ticked item's repair order RO101 opens in callarel's repair order; a
    ''' screen repair charge is added from the repair charge search and the order is checked out with
    ''' its cash payment taken in the payment screen, and the invoice it raised is printed.
    ''' </summary>
    <Fact>
    Public Sub RepairInProgress_TheOpenedOrderTakesAChargeAndItsPayment()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim OnScreen As Action(Of Form) = Sub(frm As Form)
                                              Select Case frm.GetType().Name
                                                  Case "frmRepairOrder"
                                                      Press(frm, "btnAddMoreCharges")
                                                      Press(frm, "btnCheckout")
                                                      frm.Close()
                                                  Case "frmProductSearchForChannels"
                                                      Press(frm, "btnSearch")
                                                      Dim dgv As DataGridView = CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView)
                                                      CType(dgv.DataSource, DataView).Table.Select("ProductCode='RC-1'")(0)("Selected") = True
                                                      Press(frm, "btnSelect")
                                                  Case "frmCustomerPayment"
                                                      Press(frm, "btnCash")
                                                      frm.Controls.Find("txtCashAmount", True)(0).Text = "48.00"
                                                      Press(frm, "btnOK")
                                                      Press(frm, "btnSave")
                                              End Select
                                          End Sub
        Dim lstMessages As List(Of String) = ClickOnManagerState(49, "btnRepairInprogressOpenDefectOrder", sLog, lstForms, "", Nothing, 0, Nothing, OnScreen, {331})
        Assert.Equal({"frmRepairOrder", "frmProductSearchForChannels", "frmCustomerPayment"}, lstForms)
        Assert.Contains("RepairOrderSelect pSelectParam={RepairOrderID=101} ", sLog)
        Dim sCheckout As String = sLog.Substring(sLog.IndexOf("RepairOrderCheckout "))
        Assert.Matches("RepairOrderCharges\.1\.Product\.ObjectID=41 ", sCheckout)
        Assert.Contains(" SaleOrder.Payments.Amount=48.00 ", sCheckout)
        ' The invoice the checkout's sale raised is printed.
        Assert.Matches("InvoicePrinting iInvoiceID=[1-9]", sCheckout)
        Assert.Contains("Checkout Successfully Completed", lstMessages)
    End Sub

    ''' <summary>
    ''' Repair in progress: on the order opened, a loan phone is issued and a replacement given by
    ''' scanning their serials (the loan location's phone, the replacement free for sale), and the
    ''' order is saved with both; once it is closed the manager lists its states again, each once.
    ''' </summary>
    <Fact>
    Public Sub RepairInProgress_TheLoanPhoneAndTheReplacementAreScanned()
        Dim sLog As String = Nothing
        Dim Scan As Action(Of Object, String) = Sub(oPane As Object, sSerial As String)
                                                    Dim txtScan As TextBox = CType(Part(oPane, "txtScanItem"), TextBox)
                                                    txtScan.Text = sSerial
                                                    GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
                                                End Sub
        Dim OnScreen As Action(Of Form) = Sub(frm As Form)
                                              CallByName(Part(frm, "issueLoanItemGP"), "Checked", CallType.Let, True)
                                              Scan(Part(frm, "issueLoanItem"), "350000000000099")
                                              CallByName(Part(frm, "customerReplacementGP"), "Checked", CallType.Let, True)
                                              Scan(Part(frm, "customerReplacement"), "350000000000088")
                                              Press(frm, "btnSave")
                                              frm.Close()
                                          End Sub
        Dim iStatesListed As Integer
        Dim lstMessages As List(Of String) = ClickOnManagerState(49, "btnRepairInprogressOpenDefectOrder", sLog, Nothing, "", Nothing, 0, Nothing, OnScreen, Nothing, False, True, iStatesListed)
        Assert.Equal("Successfully Saved", lstMessages.First())
        Assert.Equal(MainWindowData({}, False).Tables("tblManagerSummary").Rows.Count, iStatesListed)
        Dim sSaved As String = sLog.Substring(sLog.IndexOf("RepairOrderSave "))
        Assert.Contains(" RepairOrderItems.LoanPhoneTrackableItem.ObjectID=99 ", sSaved)
        Assert.Contains(" RepairOrderItems.CustomerItemReplacedTrackableItem.ObjectID=88 ", sSaved)
    End Sub

    ''' <summary>
    ''' Repair in progress: on the screen opened, a new order for Acme's sold handset (found by its serial) is
    ''' saved, and the screen's Open (F5) finds it by that serial among the server's repair orders and loads it,
    ''' its item by the handset's code and serial and the order by the reference the server gave it.
    ''' </summary>
    <Fact>
    Public Sub RepairInProgress_ANewOrderSavedIsOpenedAgain()
        Dim sLog As String = Nothing
        Dim lstForms As New List(Of String)
        Dim sItem As String = Nothing, sReference As String = Nothing
        Dim KeyDown As Action(Of Form, Keys) = Sub(frm As Form, k As Keys) GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(k)})
        Dim OnScreen As Action(Of Form) = Sub(frm As Form)
                                              Select Case frm.GetType().Name
                                                  Case "frmRepairOrder"
                                                      KeyDown(frm, Keys.F4)
                                                      KeyDown(frm, Keys.F6)
                                                      Dim txtScan As TextBox = CType(Part(frm, "txtScanItem"), TextBox)
                                                      txtScan.Text = "350000000000002"
                                                      GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
                                                      Press(frm, "btnSave")
                                                      KeyDown(frm, Keys.F5)
                                                      sItem = frm.Controls.Find("cmbItem", True)(0).Text
                                                      sReference = frm.Controls.Find("lblRepairOrderReference", True)(0).Text
                                                      frm.Close()
                                                  Case "frmCustomerSearchSimple"
                                                      frm.Controls.Find("txtCompany", True)(0).Text = "Acme"
                                                      Press(frm, "btnSearch")
                                                      Dim dgv As DataGridView = CType(frm.Controls.Find("dgvResults", True)(0), DataGridView)
                                                      dgv.CurrentCell = dgv.Rows(0).Cells(dgv.Columns("OrganisationName").Index)
                                                      Press(frm, "btnSelect")
                                                  Case "frmRepairOrderSearch"
                                                      frm.Controls.Find("txtTrackableNo", True)(0).Text = "350000000000002"
                                                      Press(frm, "btnSearch")
                                                      For Each oOrder As Object In CType(CType(frm.Controls.Find("dgvDetails", True)(0), DataGridView).DataSource, IEnumerable)
                                                          oOrder.IsSelected = (oOrder.ObjectID <> 101)
                                                      Next
                                                      Press(frm, "btnOK")
                                              End Select
                                          End Sub
        Dim lstMessages As List(Of String) = ClickOnManagerState(49, "btnRepairInprogressOpenDefectOrder", sLog, lstForms, "", Nothing, 0, Nothing, OnScreen)
        Assert.Equal({"frmRepairOrder", "frmCustomerSearchSimple", "frmRepairOrderSearch"}, lstForms)
        Assert.Contains("Successfully Saved", lstMessages)
        Dim sReopened As String = sLog.Substring(sLog.IndexOf("RepairOrderSave "))
        Assert.Matches("RepairOrderSearch .*TrackableNo=350000000000002", sReopened)
        Assert.Matches("RepairOrderSelect pSelectParam=\{RepairOrderID=(?!101\})\d+\}", sReopened)
        Assert.Equal("PH-1 - 350000000000002", sItem)
        Assert.Contains("RepairOrderSelect pSelectParam={RepairOrderID=" & sReference & "}", sReopened)
    End Sub

End Class
