' Drives the purchasing and receiving forms end to end, as a user would. Each test runs inside
' StockJobsTests.OnShippedData, which hands it a text log of server calls and the list of message
' texts shown. The test opens a form as the main window would, then presses its buttons or invokes
' its private handlers by reflection. A dialog that a form opens while its caller waits is handled
' by a callback registered with WhenOpen before the click that opens it, and the Timer returned is
' disposed afterwards. Results are checked on the grids' bound rows, on the log text and on the
' exact messages in order, and Option Compare Text makes this file's = and <> string comparisons
' ignore case.
Option Compare Text

Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The purchasing jobs as the main window opens them, on the stand-in's shipped data, signed in as frmLogin leaves the session.
''' </summary>
Public Class PurchasingJobsTests

    ''' <summary>
    ''' Scanning two products builds order lines per site, and Generate PO sends one order with two
    ''' detail lines. The summary dialog's text is captured before it is closed.
    ''' </summary>
    <Fact>
    Public Sub GeneratePO_AScannedProductIsOrderedForEachSiteOfItsSuggestion()
        ' oLog collects one text entry per server call, and lstMessages the texts of the message
        ' boxes in the order shown; both are read only after the lambda's forms are gone.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' As the main window's Generate PO button opens it (frmMain.18).
                                         ' The summary of the generated orders, read and closed.
                                         Dim sSummary As String = ""
                                         ' Registered before the form exists, because the summary
                                         ' dialog appears during the Generate PO click and must be
                                         ' read and closed for that click to return. sSummary
                                         ' stays "" if the dialog never opens, which makes the
                                         ' later Contains checks fail.
                                         Dim oSummary As Timer = WhenOpen("frmWebSaleMessage", Sub(f)
                                                                                                   ' The dialog is cast to its concrete type to read
                                                                                                   ' sText; the cast throws InvalidCastException if a
                                                                                                   ' different form of that name ever matched.
                                                                                                   sSummary = CType(f, callarel.frmWebSaleMessage).sText
                                                                                                   f.Close()
                                                                                               End Sub)
                                         ' Using disposes the purchase order form even when an
                                         ' assertion inside throws.
                                         Using frm As New callarel.frmGlobalPurchaseOrder()
                                             frm.Show()
                                             ' DoEvents lets the form finish its Load and any
                                             ' queued messages before its controls are driven.
                                             Application.DoEvents()
                                             ' The order of the codes matters: the charger's rows
                                             ' come first, so the phone's row is expected at index
                                             ' 2, not 0.
                                             For Each sCode As String In {"CHG1", "PHX1"}
                                                 ' Member reads a control of the form by its field
                                                 ' name, so a renamed control breaks the test here
                                                 ' rather than in an assertion.
                                                 Member(Of TextBox)(frm, "txtScanItem").Text = sCode
                                                 ' The scanner's Enter.
                                                 frm.GetType().GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.Enter)})
                                                 ' Pumps the messages the scan posts before the next
                                                 ' code is typed into the same box.
                                                 Application.DoEvents()
                                             Next
                                             ' Each product's row and its site's row: the charger 5 suggested at 4.00, the phone the one scanned after it.
                                             Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                                             ' Two products times two rows each gives 4: row 0 is
                                             ' the charger, row 1 its site, row 2 the phone, row 3
                                             ' its site.
                                             Assert.Equal(4, dgv.Rows.Count)
                                             ' Cells are read by column name, so a renamed grid
                                             ' column throws ArgumentException here.
                                             Assert.Equal("CHG1", CStr(dgv.Rows(0).Cells("ProductCode").Value))
                                             ' CInt converts whatever numeric type the bound
                                             ' column holds, so the check is on value, not type.
                                             Assert.Equal(5, CInt(dgv.Rows(0).Cells("PurchaseQty").Value))
                                             Assert.Equal("PHX1", CStr(dgv.Rows(2).Cells("ProductCode").Value))
                                             ' PerformClick raises Click only when the button is
                                             ' enabled and visible, so a disabled Generate PO
                                             ' would leave the log without the update entry.
                                             Member(Of Button)(frm, "btnGeneratePO").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         ' The watch on the summary dialog ends once the form is
                                         ' disposed; it is not in Finally, so it stays active
                                         ' after a failed assertion.
                                         oSummary.Dispose()
                                         ' Only the phone's scan is checked in the log, as the
                                         ' second scan of the loop.
                                         Assert.Contains("GlobalPurchaseOrderScanItemDetailList ProductBarCode=PHX1", oLog.ToString())
                                         ' The trailing comma lets the DataSet listing carry
                                         ' further tables after the two checked ones; one header
                                         ' and two details match the two products ordered.
                                         Assert.Contains("GlobalPurchaseOrderpdate dsGlobalPo=DataSet[PurchaseOrder(1),PurchaseOrderDetail(2),", oLog.ToString())
                                         ' The order's reference (its number) and its supplier in the summary.
                                         Assert.Contains("Generated: 1 for Site: ", sSummary)
                                         ' The supplier's name comes from the shipped data and
                                         ' appears in the summary dialog's text.
                                         Assert.Contains("Supplier: Main supplier", sSummary)
                                         ' The approval asked for the order over the limit, and no error box.
                                         Assert.Equal({"One or more purchase order(s) over limit, Do you want to approve ?"}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' A stock transfer's despatch (DSP81) is picked from the outstanding deliveries and received
    ''' through the internal GRN form, then finalised. Three Qty+ clicks must leave 3 received both
    ''' before and after the save reloads the lines.
    ''' </summary>
    <Fact>
    Public Sub GRNInternal_TheTransferDespatchedToThisSiteIsReceivedAndCompleted()
        ' The same harness as the other tests; here the log must show the despatch lines read
        ' before the internal save.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The outstanding deliveries: the stock transfer's despatch DSP81 picked.
                                         Dim oPick As Timer = WhenOpen("frmOutstandingDeliveries", Sub(f)
                                                                                                       ' The grid is only filled by the dialog's own
                                                                                                       ' Search, so that click must come before the row
                                                                                                       ' lookup.
                                                                                                       Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                       With Member(Of DataGridView)(f, "dgvDetails")
                                                                                                           ' Single throws when no row or more than one row has
                                                                                                           ' DSP81 in the first cell, so a duplicate listing
                                                                                                           ' fails the test as surely as a missing one. With
                                                                                                           ' Option Compare Text a lower-case "dsp81" would
                                                                                                           ' also match.
                                                                                                           .CurrentCell = .Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "DSP81").Cells(0)
                                                                                                       End With
                                                                                                       ' Receive closes the selection with the current row,
                                                                                                       ' which is why CurrentCell is set first.
                                                                                                       Member(Of Button)(f, "btnReceive").PerformClick()
                                                                                                   End Sub)
                                         ' The signed-in site's name, as frmLogin keeps it.
                                         cSession.LogedInSiteName = "Head Office"
                                         ' As the main window's Receive button opens it (frmMain.18); an internal delivery opens the internal receipt.
                                         Dim frmReceive As Form = New callarel.frmGRN(False)
                                         ' Try/Finally makes sure the dialog watch is disposed
                                         ' even if New throws.
                                         Try
                                             frmReceive.Show()
                                             ' PerformButtonClick raises the button part of the
                                             ' split button, not its drop-down, which opens the
                                             ' outstanding deliveries search.
                                             Member(Of ToolStripSplitButton)(frmReceive, "tssbNew").PerformButtonClick()
                                             ' Pumps the messages that open frmGRNInternal after
                                             ' the picked delivery.
                                             Application.DoEvents()
                                         Finally
                                             ' Disposed before the internal form is used, so no
                                             ' further dialog of that name is acted on.
                                             oPick.Dispose()
                                         End Try
                                         ' The internal receipt form is opened by frmGRN rather
                                         ' than the test, so it is found among the open forms by
                                         ' type name; Single requires exactly one to be open, and
                                         ' Using disposes it.
                                         Using frmInternal As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.GetType().Name = "frmGRNInternal")
                                             Dim dgv As DataGridView = Member(Of DataGridView)(frmInternal, "dgvDetails")
                                             ' Row 0 is the charger, the only product on DSP81
                                             ' checked here.
                                             Assert.Equal("CHG1", CStr(dgv.Rows(0).Cells("ProductCode").Value))
                                             ' The three despatched received by Qty+.
                                             For iClick As Integer = 1 To 3
                                                 Member(Of Button)(frmInternal, "btnIncreaseQty").PerformClick()
                                             Next
                                             ' The value is read from the bound DataRow, not the
                                             ' cell, so it checks what the save will send.
                                             Assert.Equal(3, CInt(CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("QTYReceived")))
                                             ' The delivery reference is typed before Finalise,
                                             ' matching the despatch picked.
                                             Member(Of TextBox)(frmInternal, "txtDeliveryRef").Text = "DSP81"
                                             ' Finalise saves and completes; its question box is
                                             ' one of the three messages counted below.
                                             Member(Of Button)(frmInternal, "btnStatusFinalise").PerformClick()
                                             ' Lets the save finish and the grid reload before it
                                             ' is read again.
                                             Application.DoEvents()
                                             ' The lines reloaded after the save show what the GRN received.
                                             Assert.Equal(3, CInt(CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("QTYReceived")))
                                         End Using
                                         ' Disposed by hand since frmReceive is not in a Using;
                                         ' the session name is then cleared for later tests.
                                         frmReceive.Dispose()
                                         ' Cleared after use; this runs only when the assertions
                                         ' above pass.
                                         cSession.LogedInSiteName = Nothing
                                         ' The despatch's lines read, then the receipt sent with its header.
                                         Assert.Matches("DespatchProductListforGRN iDespathID=81[\s\S]*InternalGRNSave dsChanges=DataSet\[tblGRN\(1\)\]", oLog.ToString())
                                         ' The line fully received, the question and the success alone: no error box on the way.
                                         Assert.Equal(3, lstMessages.Count)
                                         Assert.Equal("GRN successfully updated.", lstMessages.Last())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Two chargers of PO62 are received and saved; SetQtysEffectedNow must then report none of
    ''' them as received by this GRN again, so a later completion does not add them twice.
    ''' </summary>
    <Fact>
    Public Sub GRN_AQuantityReceivedAndSavedIsNotCountedAgainByTheNextSave()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The outstanding deliveries: the purchase order PO62 picked.
                                         Dim oPick As Timer = WhenOpen("frmOutstandingDeliveries", Sub(f)
                                                                                                       Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                       With Member(Of DataGridView)(f, "dgvDetails")
                                                                                                           ' Single fails if PO62 is absent or listed more than
                                                                                                           ' once.
                                                                                                           .CurrentCell = .Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "PO62").Cells(0)
                                                                                                       End With
                                                                                                       Member(Of Button)(f, "btnReceive").PerformClick()
                                                                                                   End Sub)
                                         ' As the main window's Receive button opens it (frmMain.18).
                                         Using frm As New callarel.frmGRN(False)
                                             ' Try/Finally ends the dialog watch even when opening
                                             ' the new GRN throws.
                                             Try
                                                 frm.Show()
                                                 ' The split button's own part starts a new GRN,
                                                 ' which opens the outstanding deliveries dialog
                                                 ' handled above.
                                                 Member(Of ToolStripSplitButton)(frm, "tssbNew").PerformButtonClick()
                                                 Application.DoEvents()
                                             Finally
                                                 ' Disposed as soon as the GRN is open, so the later
                                                 ' Save cannot trigger the watch.
                                                 oPick.Dispose()
                                             End Try
                                             ' Two chargers received by Qty+ and saved.
                                             Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                                             ' Row 0 is made current before Qty+ is pressed, so
                                             ' the two clicks land on the charger's line.
                                             dgv.CurrentCell = dgv.Rows(0).Cells("ProductCode")
                                             Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                             Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                             ' Save is the first save of the two received; its
                                             ' success message is asserted after the form closes.
                                             Member(Of Button)(frm, "btnSave").PerformClick()
                                             Application.DoEvents()
                                             ' What the next save (the completion) sends as received by this GRN: none of the two again.
                                             frm.SetQtysEffectedNow()
                                             ' The bound DataRow holds both totals: QTYReceived
                                             ' the running total, ReceivedQTYFromThisGRN what this
                                             ' save would add.
                                             Dim dr As DataRow = CType(dgv.Rows(0).DataBoundItem, DataRowView).Row
                                             ' 0 + 2 clicks = 2 received in all after the first
                                             ' save.
                                             Assert.Equal(2, CInt(dr("QTYReceived")))
                                             ' 2 received already saved minus 2 counted before = 0
                                             ' to add, so the completion cannot count the chargers
                                             ' twice.
                                             Assert.Equal(0, CInt(dr("ReceivedQTYFromThisGRN")))
                                         End Using
                                         ' Contains rather than an exact list, since other
                                         ' messages may come before the success.
                                         Assert.Contains("GRN successfully updated.", lstMessages)
                                     End Sub)
    End Sub

    ''' <summary>
    ''' A new GRN of PO62 opened through OutstandinExternal and OpenOutstanding is saved, and its
    ''' header alone is sent.
    ''' </summary>
    <Fact>
    Public Sub GRN1_ANewGRNOfAnOrderIsSentToTheServer()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' A new GRN of the outstanding order PO62, opened as the receiving screens open one (OutstandinExternal, OpenOutstanding).
                                         Using frm As New callarel.frmGRN_1()
                                             frm.Show()
                                             Application.DoEvents()
                                             ' The order number is set before OpenOutstanding,
                                             ' which reads it to load the order.
                                             frm.OutstandinExternal = 62
                                             frm.OpenOutstanding()
                                             ' The server's GRN holds a despatch note number; the stand-in's list has no column for it.
                                             CType(GetType(callarel.frmGRN_1).GetField("mdsGRN", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataSet).Tables("tblGRN").Columns.Add("DespatchNoteNo")
                                             ' Save must send only the header: the two other
                                             ' datasets are logged as null.
                                             Member(Of Button)(frm, "btnSave").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         ' The GRN's header sent to be saved.
                                         Assert.Contains("GRNSave dsChanges=DataSet[tblGRN(1)] dsReceivedGoods=null dsPurchaseOrder=null", oLog.ToString())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Two of the three chargers in the return pool are sent to site 2 by a new head office return,
    ''' with one line and one item.
    ''' </summary>
    <Fact>
    Public Sub HeadOfficeReturn_TwoChargersOfTheReturnPoolAreSentToTheOtherSite()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The items dialog: two of the three chargers in the return pool, then closed.
                                         Dim oItems As Timer = WhenOpen("frmHeadOfficeReturnDetail", Sub(f)
                                                                                                         Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                         ' The quantity is written to the bound DataRow
                                                                                                         ' directly, skipping the grid's edit, and the dialog
                                                                                                         ' is closed with it.
                                                                                                         CType(Member(Of DataGridView)(f, "dgSRDetail").Rows(0).DataBoundItem, DataRowView).Row("Quantity") = 2
                                                                                                         f.Close()
                                                                                                     End Sub)
                                         ' Finally ends the dialog watch whatever the form does.
                                         Try
                                             ' As the main window's HO Return button opens it (frmMain.16): New, the other site, its items, Save.
                                             Using frm As New callarel.frmHeadOfficeReturn()
                                                 frm.Show()
                                                 Member(Of Button)(frm, "btnNew").PerformClick()
                                                 ' SelectedValue 2 picks the receiving site whose
                                                 ' value is 2 in the combo's bound data.
                                                 Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 2
                                                 ' Select Items and Save run in this order: the items
                                                 ' must be in the return before it is saved.
                                                 For Each sButton As String In {"btnSelectItems", "btnSave"}
                                                     Member(Of Button)(frm, sButton).PerformClick()
                                                 Next
                                             End Using
                                         Finally
                                             oItems.Dispose()
                                         End Try
                                         ' The pool searched, then the return sent with its line and the line's item.
                                         Assert.Matches("HeadOfficeReturnDetailProductSearch[\s\S]*HeadOfficeReturnUpdate dsChanges=DataSet\[[^\]]*tblHeadOfficeReturnDetail\(1\),tblHeadOfficeReturnItem\(1\)", oLog.ToString())
                                         ' An exact single message: any error box before or after
                                         ' the success fails the test.
                                         Assert.Equal({"Stock Return Note successfully updated"}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' On the items dialog, ticking a row and then typing its quantity must keep the tick, and the
    ''' typed 2 must reach the detail grid.
    ''' </summary>
    <Fact>
    Public Sub HeadOfficeReturn_AnItemTickedKeepsItsTickWhenItsQuantityIsTyped()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The items dialog: the charger's item ticked, then 2 typed as its quantity.
                                         Dim bTicked As Boolean = False
                                         Dim iQuantity As Integer = -1
                                         Dim oItems As Timer = WhenOpen("frmHeadOfficeReturnDetail", Sub(f)
                                                                                                         Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                         With Member(Of DataGridView)(f, "dgSRItem")
                                                                                                             ' Moving CurrentCell to the tick box first makes the
                                                                                                             ' next Value write an edit of that cell.
                                                                                                             .CurrentCell = .Rows(0).Cells("bReturned")
                                                                                                             .CurrentCell.Value = True
                                                                                                             ' Moving to the Quantity cell ends the tick's edit;
                                                                                                             ' the bug being guarded is the tick lost at this
                                                                                                             ' move.
                                                                                                             .CurrentCell = .Rows(0).Cells("Quantity")
                                                                                                             .CurrentCell.Value = 2
                                                                                                             ' Read from the DataRowView, so it is the committed
                                                                                                             ' value, not what the cell paints.
                                                                                                             bTicked = CBool(CType(.Rows(0).DataBoundItem, DataRowView)("bReturned"))
                                                                                                         End With
                                                                                                         ' The detail grid's bound row shows whether the
                                                                                                         ' typed quantity reached the detail side.
                                                                                                         iQuantity = CInt(CType(Member(Of DataGridView)(f, "dgSRDetail").Rows(0).DataBoundItem, DataRowView)("Quantity"))
                                                                                                         f.Close()
                                                                                                     End Sub)
                                         ' Finally ends the watch even if a click throws.
                                         Try
                                             ' As the main window's HO Return button opens it (frmMain.16): New, the other site, its items.
                                             Using frm As New callarel.frmHeadOfficeReturn()
                                                 frm.Show()
                                                 Member(Of Button)(frm, "btnNew").PerformClick()
                                                 Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 2
                                                 ' No Save: only the dialog's behaviour is under
                                                 ' test, so the return is never sent.
                                                 Member(Of Button)(frm, "btnSelectItems").PerformClick()
                                             End Using
                                         Finally
                                             oItems.Dispose()
                                         End Try
                                         ' Checked outside the callback, so a failure is reported
                                         ' by the test and not lost on the timer's thread.
                                         Assert.True(bTicked)
                                         Assert.Equal(2, iQuantity)
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Return HOR21 is picked, its charger ticked in the items grid with the row edit still open,
    ''' and the receipt saved with one line and one item.
    ''' </summary>
    <Fact>
    Public Sub HeadOfficeReturnReceive_TheChargersTickedInTheGridAreReceived()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The return awaiting receipt, HOR21: its row clicked (which enables Select New), then picked.
                                         Dim oPick As Timer = WhenOpen("frmStockReturnOutstandingSearch", Sub(f)
                                                                                                              ' OnMouseUp is protected, so it is invoked through
                                                                                                              ' Control by reflection with a left click at x 5, y
                                                                                                              ' 30 of the search grid; the screen's MouseUp
                                                                                                              ' handler is what enables Select New.
                                                                                                              GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Member(Of Control)(f, "dgOSRSearch"), {New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
                                                                                                              ' Checked before the click, since PerformClick on a
                                                                                                              ' disabled button would do nothing.
                                                                                                              Assert.True(Member(Of Button)(f, "btnSelectNew").Enabled)
                                                                                                              Member(Of Button)(f, "btnSelectNew").PerformClick()
                                                                                                          End Sub)
                                         ' The items dialog: Receive All ticked on the charger's row in the grid (its row's edit left open), then Close.
                                         Dim oItems As Timer = WhenOpen("frmStockReturnGRNDetail", Sub(f)
                                                                                                       Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                       With Member(Of DataGridView)(f, "dgSRDetail")
                                                                                                           ' The tick cell is made current so the Value write
                                                                                                           ' goes through the grid's edit path.
                                                                                                           .CurrentCell = .Rows(0).Cells("bSelected")
                                                                                                           .CurrentCell.Value = True
                                                                                                           ' EndEdit commits the cell to the grid but leaves
                                                                                                           ' the row's edit open, the case the receipt must
                                                                                                           ' still read.
                                                                                                           .EndEdit()
                                                                                                       End With
                                                                                                       Member(Of Button)(f, "btnClose").PerformClick()
                                                                                                   End Sub)
                                         ' Both watches are disposed in Finally, so a throw in any
                                         ' step cannot leave them running.
                                         Try
                                             ' As the main window's HO Return Receive button opens it (frmMain.16): New, its items, Save.
                                             Using frm As New callarel.frmStockReturnGRN()
                                                 frm.Show()
                                                 ' New, then Select Items, then Save: the two dialogs
                                                 ' open during the middle click and are handled by
                                                 ' the watches above.
                                                 For Each sButton As String In {"btnNew", "btnSelectItems", "btnSave"}
                                                     Member(Of Button)(frm, sButton).PerformClick()
                                                 Next
                                             End Using
                                         Finally
                                             oPick.Dispose()
                                             oItems.Dispose()
                                         End Try
                                         ' The return's items searched, then the receipt sent with the charger's line and item.
                                         Assert.Matches("StockReturnGRNDetailProductSearch[\s\S]*StockReturnGRNUpdate dsChanges=DataSet\[[^\]]*tblGRNDetail\(1\),tblGRNItem\(1\)", oLog.ToString())
                                         Assert.Equal({"Good Receive Note successfully updated"}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' A new supplier typed and saved is reloaded under the number the server gave it, shown in the
    ''' title.
    ''' </summary>
    <Fact>
    Public Sub SupplierSetup_ANewSupplierIsSavedAndReloadedUnderItsNumber()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The suppliers the main window keeps (frmMain.12).
                                         cSession.SupplierList = Common.oWS.SupplierList(-1, cSession.DealerCode)
                                         Try
                                             ' As the supplier search's New opens it: the empty supplier, its reference and name typed, Save.
                                             Using frm As New callarel.frmSupplierSetup()
                                                 ' SetMode is set before Show so the form loads as a
                                                 ' new, empty supplier.
                                                 frm.SetMode = callarel.frmSupplierSetup.Mode.AddNew
                                                 frm.Show()
                                                 Application.DoEvents()
                                                 Member(Of TextBox)(frm, "txtSupplierReference").Text = "SUP9"
                                                 Member(Of TextBox)(frm, "txtName").Text = "Northern Parts"
                                                 Member(Of Button)(frm, "btnSave").PerformClick()
                                                 Application.DoEvents()
                                                 ' The title ends with the saved name after the
                                                 ' reload.
                                                 Assert.EndsWith("Northern Parts", frm.Text)
                                             End Using
                                         Finally
                                             cSession.SupplierList = Nothing
                                         End Try
                                         ' The new supplier read as none of the held ones, sent with its contact and address, then read under its number.
                                         Assert.Matches("SupplierList iID=0 [\s\S]*SupplierSetupSaveWithTransection dsChanges=DataSet\[tblSupplier\(1\),[^\]]*Contact\(1\)[^\]]*tblAddress\(1\)\][\s\S]*SupplierList iID=[1-9]", oLog.ToString())
                                         ' Last rather than the whole list, since the save may
                                         ' show other messages first.
                                         Assert.Equal("Successfully saved.", lstMessages.Last())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' An import file holds two despatch lines; both are sent, the one the server does not know is
    ''' coloured and counted out.
    ''' </summary>
    <Fact>
    Public Sub ImportDespatchDetails_EachDespatchsTrackingNumberIsSentAndTheUnknownOneCounted()
        ' GetTempFileName creates an empty file with a unique name, which WriteAllLines then
        ' overwrites.
        Dim sFile As String = Path.GetTempFileName()
        ' One line per despatch: DN51 known to the shipped data, DN99 not.
        File.WriteAllLines(sFile, {"DN51,TRK9", "DN99,TRK10"})
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' As the main window's Import Despatch Details button opens it (frmMain.16); the file as Browse reads it.
                                         Using frm As New callarel.frmImportDespatchDetails()
                                             frm.Show()
                                             ' The private openFile is called with the path, as
                                             ' Browse would after its dialog, so no file dialog
                                             ' opens.
                                             frm.GetType().GetMethod("openFile", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {sFile})
                                             Member(Of Button)(frm, "btnImport").PerformClick()
                                             Application.DoEvents()
                                             ' The despatch the server does not hold is marked.
                                             Assert.Equal(Color.OrangeRed, Member(Of DataGridView)(frm, "dgImport").Rows(1).DefaultCellStyle.BackColor)
                                         End Using
                                         ' Both lines sent, then the held despatch DN51 read for its mail.
                                         Assert.Matches("UpdateDespatchTrakingNo Despatch=DataSet\[tblDespatch\(2\)\][\s\S]*DespatchList DespatchID=51 ", oLog.ToString())
                                         ' 1 out of 2: DN51 imported, DN99 not.
                                         Assert.Equal({"1 out of 2 despatches were successfully imported."}, lstMessages.ToArray())
                                     End Sub)
        ' Deleted after the lambda returns; a failed assertion skips this line.
        File.Delete(sFile)
    End Sub

    ''' <summary>
    ''' A new return is saved, found again through Open with both its lines, then completed so its
    ''' despatch lists the lines to send.
    ''' </summary>
    <Fact>
    Public Sub SupplierReturnNote_AReturnSavedIsFoundAgainByOpenWithItsLinesAndCompletedToItsDespatch()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The search: the saved return (the held SRN31 besides) picked.
                                         Dim oOpen As Timer = WhenOpen("frmSupplierReturnSearch", Sub(f)
                                                                                                     Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                     With Member(Of DataGridView)(f, "dgvDetails")
                                                                                                         ' Single on Reference <> SRN31 requires exactly one
                                                                                                         ' other return, so a second save of the same return
                                                                                                         ' would fail the test.
                                                                                                         .CurrentCell = .Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Reference").Value) <> "SRN31").Cells("Reference")
                                                                                                     End With
                                                                                                     Member(Of Button)(f, "btnSelect").PerformClick()
                                                                                                 End Sub)
                                         ' The trackable lookups are set before the forms open,
                                         ' since the return screens read them; TrackableFormatList
                                         ' is cleared in Finally.
                                         cSession.TrackableFormatList = New DataSet
                                         Table(cSession.TrackableFormatList, "tblTrackableFormat", "TrackableFormatID", , "Name")
                                         Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode")
                                         Table(cSession.dsCache, "tblProductClassTracking", "ProductClassTrackingID")
                                         Table(cSession.dsCache, "tblTrackableFormat", "TrackableFormatID", , "Name")
                                         Try
                                             ' As the main window's Supplier Return button opens it (frmMain.18): a new return saved, then opened again.
                                             Using frm As New callarel.frmSupplierReturnNote(False)
                                                 ' The new return is saved on a first form that is
                                                 ' then disposed, so Open on the second form must
                                                 ' load it from the server.
                                                 SaveANewReturnOfThePoolsChargerAndPhone(frm)
                                                 Application.DoEvents()
                                             End Using
                                             Using frm As New callarel.frmSupplierReturnNote(False)
                                                 frm.Show()
                                                 Application.DoEvents()
                                                 ' btnOpen opens the search dialog handled by oOpen.
                                                 Member(Of Button)(frm, "btnOpen").PerformClick()
                                                 Application.DoEvents()
                                                 ' Lines come back in code order, charger then phone.
                                                 Assert.Equal({"CHG1", "PHX1"}, Member(Of DataGridView)(frm, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)).ToArray())
                                                 ' Completed, it hands over to its despatch, which lists its lines to despatch.
                                                 Member(Of Button)(frm, "btnComplete").PerformClick()
                                                 Application.DoEvents()
                                             End Using
                                             ' OfType with Single requires exactly one despatch
                                             ' form open; Using disposes it.
                                             Using frmDespatch As Form = Application.OpenForms.OfType(Of callarel.frmSupplierDespatch).Single()
                                                 ' Each row as code, name and quantity outstanding:
                                                 ' the charger's 2 and the phone's 1 as ticked in the
                                                 ' pool.
                                                 Assert.Equal({"CHG1 Charger 2", "PHX1 Phone X1 1"}, Member(Of DataGridView)(frmDespatch, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).Select(Function(v) v("ProductCode") & " " & v("ProductName") & " " & v("QtyOutstandingForReturn")).ToArray())
                                             End Using
                                         Finally
                                             ' Disposing the watch and clearing the session's
                                             ' return lookups and structure so the next test loads
                                             ' them anew.
                                             oOpen.Dispose()
                                             cSession.TrackableFormatList = Nothing
                                             cSession.SupplierReturnLookups = Nothing
                                             cSession.SuppierReturnStructure = Nothing
                                         End Try
                                         ' (the pool's handset line, untouched, sent with them at 0)
                                         Assert.Matches("SupplierReturnUpdateWithTransactionByte oSupplierReturnUpdateWithTransactionByte=byte\[\d+\]DataSet\[tblSupplierReturn\(1\),tblSupplierReturnDetail\(3\)", oLog.ToString())
                                         ' A single success message: no error box during save,
                                         ' open or completion.
                                         Assert.Equal({"Supplier return note successfully updated."}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>A new return of the main supplier, the return pool's charger and phone ticked in its items dialog as a click on each tick box does, saved.</summary>
    Private Shared Sub SaveANewReturnOfThePoolsChargerAndPhone(ByVal frm As Form)
        ' The items dialog is filled by its Search, every pool row except PH-2 ticked, and
        ' accepted with OK.
        Dim oItems As Timer = WhenOpen("frmSupplierReturnNoteDetail", Sub(f)
                                                                         Member(Of Button)(f, "btnSearch").PerformClick()
                                                                         Dim dgvItems As DataGridView = Member(Of DataGridView)(f, "dgvItems")
                                                                         ' PH-2's handset is left out so only the charger and
                                                                         ' phone are ticked; with Option Compare Text the <>
                                                                         ' ignores case.
                                                                         For Each oRow As DataGridViewRow In dgvItems.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("ProductCode")) <> "PH-2")
                                                                             dgvItems.CurrentCell = oRow.Cells("bReturned")
                                                                             dgvItems.CurrentCell.Value = True
                                                                             ' EndCurrentEdit on the dialog's CurrencyManager
                                                                             ' commits each tick to its DataRow, as leaving a
                                                                             ' clicked tick box does, before the next row is made
                                                                             ' current.
                                                                             CType(f.BindingContext(dgvItems.DataSource), CurrencyManager).EndCurrentEdit()
                                                                         Next
                                                                         Member(Of Button)(f, "btnOK").PerformClick()
                                                                     End Sub)
        ' Finally ends the dialog watch even if the save throws.
        Try
            frm.Show()
            Application.DoEvents()
            ' New must come before the supplier choice, since it resets the form's fields.
            Member(Of Button)(frm, "btnNew").PerformClick()
            ' SelectedValue 1 picks the supplier whose value is 1 in the combo's data.
            Member(Of ComboBox)(frm, "cmbSupplier").SelectedValue = 1
            Member(Of Button)(frm, "btnSelectItems").PerformClick()
            ' Pumps the messages after the dialog closes so the ticked lines are in the grid
            ' before Save.
            Application.DoEvents()
            Member(Of Button)(frm, "btnSave").PerformClick()
        Finally
            oItems.Dispose()
        End Try
    End Sub

    ''' <summary>The trackable lookups that sign-in caches, as a scan by IMEI reads them.</summary>
    Private Shared Sub CacheTheTrackableLookups()
        ' A fresh DataSet each call, so tests that clear TrackableFormatList afterwards can call
        ' this again.
        cSession.TrackableFormatList = New DataSet
        Table(cSession.TrackableFormatList, "tblTrackableFormat", "TrackableFormatID", , "Name")
        Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode")
        ' Unlike the earlier setup in the Open test, class tracking here carries its class and
        ' format ids, and tblTrackableItem is added, which a scan by IMEI needs to find the item.
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassTrackingID,ProductClassID,TrackableFormatID")
        Table(cSession.dsCache, "tblTrackableFormat", "TrackableFormatID", , "Name")
        Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID", , "Format1")
    End Sub

    ''' <summary>
    ''' A saved return gets PH-2's handset by scan and is saved again; the despatch it opens must
    ''' list each of its three lines exactly once.
    ''' </summary>
    <Fact>
    Public Sub SupplierReturnNote_AHandsetScannedIntoTheSavedReturnIsSavedAgainAndItHandsOverItsLinesEachOnce()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' Cached before the form opens, since the scan reads
                                         ' them.
                                         CacheTheTrackableLookups()
                                         Try
                                             ' The charger and phone saved, then PH-2's handset scanned by its IMEI on the same screen and saved again.
                                             Using frm As New callarel.frmSupplierReturnNote(False)
                                                 SaveANewReturnOfThePoolsChargerAndPhone(frm)
                                                 ' The scanned text is the handset's IMEI as held by
                                                 ' the shipped data.
                                                 Member(Of TextBox)(frm, "txtScanItem").Text = "350000000000088"
                                                 ' The private scan handler is invoked with Enter, as
                                                 ' the scanner's key would raise it.
                                                 frm.GetType().GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.Enter)})
                                                 Application.DoEvents()
                                                 ' The second save; its success message is the second
                                                 ' of the two expected.
                                                 Member(Of Button)(frm, "btnSave").PerformClick()
                                                 Application.DoEvents()
                                             End Using
                                             ' Saved again, the return is started and hands over to its despatch: its three lines, each once.
                                             Using frmDespatch As Form = Application.OpenForms.OfType(Of callarel.frmSupplierDespatch).Single()
                                                 ' Three rows, one per product: CHG1 2, PH-2 1, PHX1
                                                 ' 1, so neither save duplicated a line.
                                                 Assert.Equal({"CHG1 2", "PH-2 1", "PHX1 1"}, Member(Of DataGridView)(frmDespatch, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).Select(Function(v) v("ProductCode") & " " & v("QtyOutstandingForReturn")).ToArray())
                                             End Using
                                         Finally
                                             cSession.TrackableFormatList = Nothing
                                             cSession.SupplierReturnLookups = Nothing
                                             cSession.SuppierReturnStructure = Nothing
                                         End Try
                                         ' Two identical messages, one for each save.
                                         Assert.Equal({"Supplier return note successfully updated.", "Supplier return note successfully updated."}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>
    ''' PH-2's handset scanned into a new return is saved and completed; in the despatch that opens,
    ''' scanning the same IMEI despatches it and Complete sends it with its item.
    ''' </summary>
    <Fact>
    Public Sub SupplierReturnNote_AHandsetScannedByItsIMEIIsReturnedAndDespatchedByItsIMEI()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         CacheTheTrackableLookups()
                                         ' Looked up once on the type and reused for the scan
                                         ' below; the despatch form's handler is looked up on its
                                         ' own type.
                                         Dim miScan As MethodInfo = GetType(callarel.frmSupplierReturnNote).GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic)
                                         Try
                                             ' PH-2's handset (item 88) scanned into a new return, which is saved and completed.
                                             Using frm As New callarel.frmSupplierReturnNote(False)
                                                 frm.Show()
                                                 Application.DoEvents()
                                                 Member(Of Button)(frm, "btnNew").PerformClick()
                                                 Member(Of ComboBox)(frm, "cmbSupplier").SelectedValue = 1
                                                 Member(Of TextBox)(frm, "txtScanItem").Text = "350000000000088"
                                                 ' Invoked with the form as sender and Enter as the
                                                 ' key.
                                                 miScan.Invoke(frm, {frm, New KeyEventArgs(Keys.Enter)})
                                                 Application.DoEvents()
                                                 ' One row: the product code, the IMEI in
                                                 ' TrackableDetails and a quantity of 1.
                                                 Assert.Equal({"PH-2 350000000000088 1"}, Member(Of DataGridView)(frm, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).Select(Function(v) v("ProductCode") & " " & v("TrackableDetails") & " " & v("Quantity")).ToArray())
                                                 Member(Of Button)(frm, "btnSave").PerformClick()
                                                 ' Save then Complete back to back; completion opens
                                                 ' the supplier despatch.
                                                 Member(Of Button)(frm, "btnComplete").PerformClick()
                                                 Application.DoEvents()
                                             End Using
                                             ' Its despatch: the IMEI scanned despatches the handset, and Complete saves it.
                                             Using frmDespatch As Form = Application.OpenForms.OfType(Of callarel.frmSupplierDespatch).Single()
                                                 ' A tracking number typed before the scan, so the
                                                 ' despatch has one to send.
                                                 Member(Of TextBox)(frmDespatch, "txtTrackingNos").Text = "TRK-88"
                                                 Member(Of TextBox)(frmDespatch, "txtScanItem").Text = "350000000000088"
                                                 frmDespatch.GetType().GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frmDespatch, {frmDespatch, New KeyEventArgs(Keys.Enter)})
                                                 Application.DoEvents()
                                                 ' After the scan: 1 despatched, and 1 - 1 = 0
                                                 ' outstanding.
                                                 Assert.Equal({"PH-2 1 0"}, Member(Of DataGridView)(frmDespatch, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).Select(Function(v) v("ProductCode") & " " & v("QtyDespatched") & " " & v("QtyOutstandingForReturn")).ToArray())
                                                 ' Complete asks the warning question, counted as the
                                                 ' second message, before saving.
                                                 Member(Of Button)(frmDespatch, "btnComplete").PerformClick()
                                                 Application.DoEvents()
                                             End Using
                                         Finally
                                             cSession.TrackableFormatList = Nothing
                                             cSession.SupplierReturnLookups = Nothing
                                             cSession.SuppierReturnStructure = Nothing
                                         End Try
                                         ' One despatch, one detail line and one supplier return
                                         ' item: the handset sent by its IMEI.
                                         Assert.Matches("DespatchSaveByte oDespatchSaveByte=byte\[\d+\]DataSet\[tblDespatch\(1\),tblDespatchDetail\(1\),.*tblSupplierReturnItem\(1\)\]", oLog.ToString())
                                         ' In order: the return's save, the despatch warning with
                                         ' its two carriage returns, then the despatch save.
                                         Assert.Equal({"Supplier return note successfully updated.", "Warning: Despatch will not be editable if completed." & vbCr & vbCr & "Do you wish to complete ?", "Successfully Updated"}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    ''' <summary>Despatch Products' quantity: a digit typed by mistake is taken back with Backspace and the right one typed; a letter stays refused.</summary>
    <Fact>
    Public Sub SupplierDespatchProducts_BackspaceTakesBackAMistypedQuantity()
        ' Only the KeyPress handler is under test, so no message box may appear.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         Dim dsInventory As New DataSet
                                         ' Four empty tables are given to the constructor as the
                                         ' inventory it reads.
                                         For Each sTable As String In {"tblInventory", "tblInventoryNew", "tblInventoryContainer", "tblInventoryContainerNew"}
                                             dsInventory.Tables.Add(sTable)
                                         Next
                                         CacheTheTrackableLookups()
                                         Try
                                             ' As the supplier despatch's Despatch Products button opens it on the charger.
                                             Using frm As New callarel.frmSupplierDespatchSimple("", 7, New DataSet, New DataSet, 1, dsInventory)
                                                 Dim miKeyPress As MethodInfo = frm.GetType().GetMethod("txtQuantity_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                 ' 3, Backspace, 2, x in order: the handler must let
                                                 ' the first three through (Handled False) and refuse
                                                 ' only the letter (Handled True).
                                                 For Each cKey As Char In {"3"c, ChrW(Keys.Back), "2"c, "x"c}
                                                     Dim e As New KeyPressEventArgs(cKey)
                                                     miKeyPress.Invoke(frm, {frm, e})
                                                     ' cKey = "x"c is True only for the last key, so this
                                                     ' one line checks both the accepted and the refused
                                                     ' keys.
                                                     Assert.Equal(cKey = "x"c, e.Handled)
                                                 Next
                                             End Using
                                         Finally
                                             ' Only TrackableFormatList is cleared; the dsCache
                                             ' tables added by CacheTheTrackableLookups stay in
                                             ' place.
                                             cSession.TrackableFormatList = Nothing
                                         End Try
                                         Assert.Empty(lstMessages)
                                     End Sub)
    End Sub

    ''' <summary>Box Label Print before a GRN is picked: the label count and box quantity typed and left give no error.</summary>
    <Fact>
    Public Sub BoxLabelPrint_CountsLeftBeforeAGRNIsPickedGiveNoError()
        ' Both Leave handlers run with no GRN picked; a failure would show as a message or an
        ' exception.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         Using frm As New callarel.frmLabelPrinting()
                                             frm.Show()
                                             Application.DoEvents()
                                             Member(Of TextBox)(frm, "txtNoOfLabels").Text = "2"
                                             Member(Of TextBox)(frm, "txtQtyInBox").Text = "12"
                                             ' Quantity in box first, then label count, each
                                             ' invoked directly with EventArgs.Empty as Leave
                                             ' would raise it.
                                             For Each sHandler As String In {"txtQtyInBox_Leave", "txtNoOfLabels_Leave"}
                                                 frm.GetType().GetMethod(sHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
                                             Next
                                         End Using
                                         Assert.Empty(lstMessages)
                                     End Sub)
    End Sub

    ''' <summary>
    ''' GRN91 picked through the search lists its product after the form's own empty row, and
    ''' Preview opens the PDF viewer.
    ''' </summary>
    <Fact>
    Public Sub BoxLabelPrint_TheGRNPickedListsItsProductsAndPreviewsTheLabel()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The GRN search: GRN91 found and picked.
                                         Dim oPick As Timer = WhenOpen("frmGRNSearch", Sub(f)
                                                                                          Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                          With Member(Of DataGridView)(f, "dgvDetails")
                                                                                              ' The first row is taken; the log check below shows
                                                                                              ' it is GRN91.
                                                                                              .CurrentCell = .Rows(0).Cells(0)
                                                                                          End With
                                                                                          Member(Of Button)(f, "btnSelect").PerformClick()
                                                                                      End Sub)
                                         ' The label's preview, shown and closed.
                                         Dim bPreviewed As Boolean = False
                                         ' Set true only if the viewer opens, then closed so
                                         ' Preview returns.
                                         Dim oPreview As Timer = WhenOpen("frmPDFViewer", Sub(f)
                                                                                             bPreviewed = True
                                                                                             f.Close()
                                                                                         End Sub)
                                         ' The product cache's barcodes (none held for the GRN's product).
                                         Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode")
                                         Try
                                             ' As the main window's Box Label Print button opens it (frmMain.21).
                                             Using frm As New callarel.frmLabelPrinting()
                                                 frm.Show()
                                                 Application.DoEvents()
                                                 ' Opens the GRN search handled by oPick.
                                                 Member(Of Button)(frm, "btnGRNSearch").PerformClick()
                                                 Application.DoEvents()
                                                 ' The GRN's product after the form's own "<<Not Set>>" row.
                                                 Dim cmbProduct As ComboBox = Member(Of ComboBox)(frm, "cmbProduct")
                                                 ' Items are DataRowViews of the product list, read
                                                 ' by ProductCode: the form's own "<<Not Set>>" row
                                                 ' first, then CHG1.
                                                 Assert.Equal({"<<Not Set>>", "CHG1"}, cmbProduct.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("ProductCode"))).ToArray())
                                                 ' Index 1 skips the "<<Not Set>>" row and picks
                                                 ' CHG1.
                                                 cmbProduct.SelectedIndex = 1
                                                 ' Index 1 picks the second location entry.
                                                 Member(Of ComboBox)(frm, "cmbLocation").SelectedIndex = 1
                                                 Member(Of TextBox)(frm, "txtQtyInBox").Text = "12"
                                                 Member(Of TextBox)(frm, "txtNoOfLabels").Text = "2"
                                                 ' Preview opens the viewer handled by oPreview.
                                                 Member(Of Button)(frm, "btnPreview").PerformClick()
                                                 Application.DoEvents()
                                             End Using
                                         Finally
                                             oPick.Dispose()
                                             oPreview.Dispose()
                                         End Try
                                         ' The GRN picked is the one whose products were read.
                                         Assert.Contains("GRNReceivableProductList GRNID=91 ", oLog.ToString())
                                         Assert.Empty(lstMessages)
                                         Assert.True(bPreviewed)
                                     End Sub)
    End Sub

    ''' <summary>Internal receipt: a phone disregarded and the disregard undone; Accept then receives both phones on the GRN line.</summary>
    <Fact>
    Public Sub ReceiveInternal_PhonesAcceptedAfterAnUndoneDisregardAreCountedOnTheGRNLine()
        ' An internal receipt of two phones: one disregarded then undone, and Accept must still
        ' count both on the GRN line.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' A despatch of two phones to this site (PHX1, product 8; IMEI 3501 and 3502, items 91 and 92), none received.
                                         Dim ds As New DataSet
                                         ' Each entry is "table:columns"; the loop builds the
                                         ' tables the receipt form reads.
                                         For Each sTable As String In {"tblProductList:DespatchDetailID,ProductID,ProductClassID,QTYDespatched,QTYReceived,QTYRejected,QTYDisregarded,QTYOutstanding,SupplierID,StockTransferDetailID,PurchaseOrderDetailID,OrderQuantity,bTrackable,ProductCode,ProductName,ProductPrice,Total",
                                                                       "tblGRNDetail:GRNID,DespatchDetailID,ProductID,SupplierID,StoreLocationID,QtyReceived,QtyDisregarded,RejectionReasonID,UpdatedEmployeeID,bTrackable,Note,ProductPrice",
                                                                       "Table1:DespatchDetailID,TempID,TrackableItemID,ItemStatusID,ItemStatusName,1",
                                                                       "tblTrackableItem:TrackableItemID,SiteID,ProductID,ItemStatusID,LocationID,UpdatedEmployeeID,TempID",
                                                                       "tblDespatchedItems:TrackableItemID,ProductID,TrackableFormatID,ItemStatusID,TrackableNo",
                                                                       "tblReceivedItem:TrackableItemID,TrackableFormatID,TrackableNo",
                                                                       "tblInventory:SiteID,LocationID,ProductID,QtyInStock,QtyReserved,QtyOnOrder,QtyInTransit,QtyReturnPool,QtyAtRepairCenter,QtyOnLoan,InStockValue,OnOrderValue,InTransitValue,ReturnPoolValue,AtRepairCenterValue,OnLoanValue,CreatedEmployeeID,UpdatedEmployeeID,Date"}
                                             ' Split(":")(0) is the table name; the column list is
                                             ' the part after it.
                                             Dim tbl As DataTable = ds.Tables.Add(sTable.Split(":"c)(0))
                                             For Each sColumn As String In sTable.Split(":"c)(1).Split(","c)
                                                 ' Types come from names: b-prefix gives Boolean,
                                                 ' names ending Price or Value and Total give
                                                 ' Decimal, Date gives Date, the listed text names
                                                 ' give String, anything else Integer. For example
                                                 ' bTrackable is Boolean, InStockValue Decimal, the
                                                 ' column named "1" String, QTYReceived Integer.
                                                 tbl.Columns.Add(sColumn, If(sColumn.StartsWith("b"), GetType(Boolean), If(sColumn.EndsWith("Price") OrElse sColumn.EndsWith("Value") OrElse sColumn = "Total", GetType(Decimal),
                                                                          If(sColumn = "Date", GetType(Date), If({"ProductCode", "ProductName", "ItemStatusName", "Note", "TrackableNo", "1"}.Contains(sColumn), GetType(String), GetType(Integer))))))
                                             Next
                                         Next
                                         ' Values follow column order: despatch detail 821,
                                         ' product 8, class 99, 2 despatched, none received, 2
                                         ' outstanding, supplier 1, transfer detail 421, trackable
                                         ' True, price 100.
                                         ds.Tables("tblProductList").Rows.Add(821, 8, 99, 2, 0, 0, 0, 2, 1, 421, 0, 2, True, "PHX1", "Phone X1", 100D, 0D)
                                         ' One despatched item per phone: item 91 and item 92,
                                         ' each of product 8, format 1 and status 2.
                                         ds.Tables("tblDespatchedItems").Rows.Add(91, 8, 1, 2, "3501")
                                         ds.Tables("tblDespatchedItems").Rows.Add(92, 8, 1, 2, "3502")
                                         ' AcceptChanges marks the seeded rows as unchanged, so
                                         ' they read as loaded data, not pending additions, for
                                         ' any code that reads the row states.
                                         ds.AcceptChanges()
                                         ' As frmGRN_1's Receive Goods button opens it on the receipt it holds.
                                         Using frm As New callarel.frmReceiveInternal()
                                             ' DespatchID and the goods DataSet are set before
                                             ' Show so the form's load finds them.
                                             frm.DespatchID = 82
                                             frm.mdsReceivableGoods = ds
                                             frm.Show()
                                             Application.DoEvents()
                                             ' The advanced options' Disregard 1 and Undo Disregard 1 (their OK buttons' clicks), then Accept.
                                             Member(Of TextBox)(frm, "txtTrackableDisregard").Text = "1"
                                             frm.GetType().GetMethod("btnTrackableDisregard_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
                                             Member(Of TextBox)(frm, "txtTrackableUndodisregard").Text = "1"
                                             frm.GetType().GetMethod("btnTrackableUndoDisregard_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
                                             ' Accept writes the receipt into ds itself, which is
                                             ' why the asserts read ds after the form is gone.
                                             Member(Of Button)(frm, "btnAccept").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         ' Both phones on the single GRN line: 2 received.
                                         Assert.Equal(2, CInt(ds.Tables("tblGRNDetail").Rows(0)("QtyReceived")))
                                         ' One trackable item row per phone received.
                                         Assert.Equal(2, ds.Tables("tblTrackableItem").Rows.Count)
                                         Assert.Empty(lstMessages)
                                     End Sub)
    End Sub

End Class
