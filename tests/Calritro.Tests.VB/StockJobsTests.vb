' Drives the purchasing, stock, despatch and product screens from end to end against a local
' server started on the shipped data, and checks two things: the server calls written to a log and
' the text of the message boxes the screens raise. OnShippedData starts the server, signs in and
' fills the shared cSession data the screens read. It then runs one test's job and undoes all of
' this in its Finally, so each test begins from its own setup. Modal dialogs are driven by Windows
' Forms timers that tick inside the modal message loop: message boxes are answered Yes and
' recorded, and the handlers given to WhenOpen work on the dialog whose type name they are given.
' OnDespatchItems builds the despatch item screen's tables by hand and runs inside OnShippedData's
' job. Option Compare Text makes every VB = between strings here case-insensitive, such as the
' form type names, while xUnit asserts and String methods keep their own comparison.
Option Compare Text

Imports System.IO
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The purchasing and stock jobs as the main window opens them, on the stand-in's shipped data (data.xml with
''' data.purchasing.xml and data.stock.xml), signed in as frmLogin leaves the session.
''' </summary>
Public Class StockJobsTests

    ''' <summary>Runs the job on the shipped data with each message box answered Yes; hands it the call log and the messages.</summary>
    Friend Shared Sub OnShippedData(ByVal oJob As Action(Of StringWriter, List(Of String)))
        ' The server's data set is read from data.xml in the folder of the server's assembly.
        ' CodeBase gives a file URI, and Uri.LocalPath turns it into a plain path before the
        ' folder is taken. The same set feeds the server and, through copies, the session below.
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' StartServer is given the log, the data file variable and the port variable. The port
        ' then reaches SignedIn, and the data file is deleted in Finally. The call sits before the
        ' Try, so the Finally only runs once the server has started.
        Dim oServer As CalritroServices.Server = StockAreaTests.StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, and its ticks keep arriving while a modal
        ' message box runs its own message loop. This is how a box raised deep inside a button
        ' click gets answered without blocking the test. At 100 ms, a box waits about one tick.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Boxes are found by a type name that contains MessageBox. The
                                    ' list is copied with ToList because closing a form removes it
                                    ' from Application.OpenForms, which would break an enumeration
                                    ' still running over that collection.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The message is read from the box's private msgbox_text
                                        ' field when that field exists, because Text holds only
                                        ' the caption; otherwise the caption is recorded. Tests
                                        ' compare these strings exactly, so any change to a
                                        ' message's wording fails them.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' Every box is answered Yes, so a question such as whether
                                        ' to save changes always takes its Yes path; no test can
                                        ' answer No through this timer.
                                        oBox.DialogResult = DialogResult.Yes
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            ' The signed-in site and country are set to 1 after SignedIn, so these are the values
            ' the job sees. Log asserts such as SiteId=1 and intSiteID=1 rest on them.
            StockAreaTests.SignedIn(iPort)
            callarel.mCommon.LogedInSiteID = 1
            cSession.CountryID = 1
            cSession.LogedInCountryID = 1
            ' What sign-in keeps: the settings, the signed-in site, the company, the channels, the locations and the product cache.
            cSession.SystemSettings = New DataSet
            ' Each table is copied because a DataTable can belong to only one DataSet, and adding
            ' dsServer's own table to a session set would throw. The copies also keep screen edits
            ' off the rows the server reads.
            cSession.SystemSettings.Tables.Add(dsServer.Tables("tblSystemSetting").Copy())
            cSession.LoggedInSite = New DataSet
            ' tblSite is copied twice, once as the signed-in site and again below as the site
            ' list, so each set owns its own table.
            cSession.LoggedInSite.Tables.Add(dsServer.Tables("tblSite").Copy())
            cSession.CompanyData = New DataSet
            cSession.CompanyData.Tables.Add(dsServer.Tables("tblCompany").Copy())
            cSession.ChannelList = New DataSet
            cSession.ChannelList.Tables.Add(dsServer.Tables("tblChannel").Copy())
            cSession.LocationList = New DataSet
            cSession.LocationList.Tables.Add(dsServer.Tables("tblLocation").Copy())
            cSession.EmployeeFunction = New DataSet
            cSession.EmployeeFunction.Tables.Add(dsServer.Tables("tblEmployeeFunction").Copy())
            ' The product cache holds both the product table and the product class table in one
            ' set.
            cSession.dsCache = New DataSet
            cSession.dsCache.Tables.Add(dsServer.Tables("tblProduct").Copy())
            cSession.dsCache.Tables.Add(dsServer.Tables("tblProductClass").Copy())
            cSession.SiteList = New DataSet
            cSession.SiteList.Tables.Add(dsServer.Tables("tblSite").Copy())
            ' SaleDespatchLookups starts each job empty, so nothing from an earlier test carries
            ' into it.
            cSession.SaleDespatchLookups = Nothing
            cSession.dsSiteChannels = New DataSet
            cSession.dsSiteChannels.Tables.Add(dsServer.Tables("tblSiteChannel").Copy())
            ' The job runs inside the Try, so a failing assert still reaches the teardown below.
            oJob(oLog, lstMessages)
        Finally
            ' The timer is disposed first, so no tick fires while the server and session are torn
            ' down.
            oTimer.Dispose()
            oServer.Stop()
            ' Whatever writer the run left on Console is replaced with a fresh writer on the
            ' process's standard output, with AutoFlush on, so later console writes are not held
            ' back.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            ' The data file named through StartServer is removed once the server has stopped.
            File.Delete(sDataFile)
            ' Any form still open as modal, such as a dialog a failed job never closed, is closed
            ' so it does not stay open into the next test. The list is copied first because
            ' closing a form changes OpenForms.
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                oForm.Close()
            Next
            ' Every session field set above is cleared and the ids go back to 0, because cSession
            ' and mCommon are shared between tests and the next job must start from its own setup.
            cSession.SystemSettings = Nothing
            cSession.LoggedInSite = Nothing
            cSession.CompanyData = Nothing
            cSession.ChannelList = Nothing
            cSession.LocationList = Nothing
            cSession.EmployeeFunction = Nothing
            cSession.dsCache = Nothing
            cSession.SiteList = Nothing
            cSession.SaleDespatchLookups = Nothing
            cSession.dsSiteChannels = Nothing
            cSession.CountryID = 0
            cSession.LogedInCountryID = 0
            callarel.mCommon.LogedInSiteID = 0
            ' SignedOut runs last, after the session data has been removed.
            StockAreaTests.SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Saves a new purchase order of two products with one channel ticked, prints it, and checks
    ''' that the update sent one header and two lines.
    ''' </summary>
    <Fact>
    Public Sub PurchaseOrder_ANewOrderOfTwoProductsIsSavedAndPrinted()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The products dialog: both products of the search ticked, 3 chargers and 2 phones.
                          Dim oProducts As Timer = WhenOpen("frmPurchaseOrderDetails", Sub(f)
                                                                                           ' The dialog's search runs first, so its grid has
                                                                                           ' rows to tick.
                                                                                           Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                           Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvDetails")
                                                                                           For Each oLine In {New With {.Row = 0, .Qty = 3}, New With {.Row = 1, .Qty = 2}}
                                                                                               ' The ticks and quantities are written to the bound
                                                                                               ' DataRow rather than typed into cells, so no cell
                                                                                               ' edit has to begin or end. Row 0 gets 3 and row 1
                                                                                               ' gets 2.
                                                                                               Dim dr As DataRow = CType(dgv.Rows(oLine.Row).DataBoundItem, DataRowView).Row
                                                                                               dr("bActionSelect") = True
                                                                                               dr("ChosenOrderQty") = oLine.Qty
                                                                                           Next
                                                                                           ' OK closes the dialog and hands control back to the
                                                                                           ' Products click on the order screen.
                                                                                           Member(Of Button)(f, "btnOK").PerformClick()
                                                                                       End Sub)
                          ' The handler's timer is disposed in Finally so it cannot fire during a
                          ' later test, even when an assert inside the form block fails.
                          Try
                              ' As the main window's Purchase button opens it (frmMain.18).
                              Using frm As New callarel.frmPurchaseOrder()
                                  ' DoEvents lets the form's load and first paint run before any
                                  ' button is clicked.
                                  frm.Show()
                                  Application.DoEvents()
                                  ' New comes before the supplier and the delivery method, which
                                  ' are then chosen by value, not by display text.
                                  Member(Of Button)(frm, "btnNew").PerformClick()
                                  Member(Of ComboBox)(frm, "cmbSupplier").SelectedValue = 1
                                  Member(Of ComboBox)(frm, "cmbDeliveryMethod").SelectedValue = 1
                                  ' Products opens the dialog handled above, which must add its
                                  ' two lines before the grid count is checked.
                                  Member(Of Button)(frm, "btnProducts").PerformClick()
                                  Application.DoEvents()
                                  Assert.Equal(2, Member(Of DataGridView)(frm, "dgvDetails").Rows.Count)
                                  ' The first channel is ticked before saving; the regex below
                                  ' accepts any count of channel rows.
                                  Member(Of CheckedListBox)(frm, "chklbChannels").SetItemChecked(0, True)
                                  Member(Of Button)(frm, "btnSaveIncomplete").PerformClick()
                                  Application.DoEvents()
                                  Member(Of Button)(frm, "btnPrint").PerformClick()
                                  Application.DoEvents()
                              End Using
                          Finally
                              oProducts.Dispose()
                          End Try
                          ' This log assert confirms that the dialog's search reached the server.
                          Assert.Contains("PurchaseOrderDetailProductSearchByte", oLog.ToString())
                          ' The regex pins one order header and two detail lines but leaves the
                          ' channel count open, so PurchaseOrderChannel(1) and
                          ' PurchaseOrderChannel(3) both pass.
                          Assert.Matches("PurchaseOrderUpdate dsChanges=DataSet\[PurchaseOrder\(1\),PurchaseOrderDetail\(2\),PurchaseOrderChannel\(\d+\)", oLog.ToString())
                          Assert.Contains("Successfully Updated.", lstMessages)
                          ' Object reference is the start of the message of a null reference error
                          ' shown in a box; its absence means no step failed that way.
                          Assert.DoesNotContain(lstMessages, Function(s) s.Contains("Object reference"))
                          ' The print leaves a report viewer open after the order form is gone.
                          ' The viewer is asserted and then closed so it does not stay open into
                          ' later tests; the list is copied before closing.
                          Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.GetType().Name = "frmReportViewer")
                          For Each oViewer As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "frmReportViewer").ToList()
                              oViewer.Close()
                          Next
                      End Sub)
    End Sub

    ''' <summary>
    ''' Receives the outstanding order on a new GRN, adds a delivery charge and finalises it, then
    ''' records the supplier's invoice and payment on the completed GRN.
    ''' </summary>
    <Fact>
    Public Sub GRN_TheOutstandingOrderIsReceivedWithItsDeliveryChargeAndCompleted()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The outstanding deliveries: the order awaiting delivery picked.
                          Dim oPick As Timer = WhenOpen("frmOutstandingDeliveries", Sub(f)
                                                                                        ' The search fills the outstanding deliveries, and
                                                                                        ' the first row is made current before Receive, so
                                                                                        ' that order is the one received.
                                                                                        Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                        Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvDetails")
                                                                                        dgv.CurrentCell = dgv.Rows(0).Cells(0)
                                                                                        Member(Of Button)(f, "btnReceive").PerformClick()
                                                                                    End Sub)
                          Try
                              ' As the main window's Receive button opens it (frmMain.18).
                              Using frm As New callarel.frmGRN(False)
                                  frm.Show()
                                  Application.DoEvents()
                                  ' PerformButtonClick clicks the split button's main part, not
                                  ' its drop-down; the CType only restates the type Member already
                                  ' returns.
                                  CType(Member(Of ToolStripSplitButton)(frm, "tssbNew"), ToolStripSplitButton).PerformButtonClick()
                                  Application.DoEvents()
                                  Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                                  ' The first line must be CHG1 before it is made current and its
                                  ' quantity raised twice.
                                  Assert.Equal("CHG1", CStr(dgv.Rows(0).Cells("ProductCode").Value))
                                  dgv.CurrentCell = dgv.Rows(0).Cells("ProductCode")
                                  Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                  Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                  ' The delivery charge, its VAT and its reference are entered as
                                  ' text before finalising.
                                  Member(Of TextBox)(frm, "txtDeliveryCharge").Text = "5"
                                  Member(Of TextBox)(frm, "TxtDeliveryVat").Text = "1"
                                  Member(Of TextBox)(frm, "txtDeliveryRef").Text = "DEL-1"
                                  ' Finalise saves the GRN and the lines reload from it; the count
                                  ' of two below checks that no line came back twice.
                                  Member(Of Button)(frm, "btnStatusFinalise").PerformClick()
                                  Application.DoEvents()
                                  ' The lines reload from the saved GRN: the order's two lines, once each.
                                  Assert.Equal(2, dgv.Rows.Count)
                                  ' The supplier's invoice on the completed GRN: saved, and shown again as the GRN reloads.
                                  Member(Of TextBox)(frm, "txtInvoiceRef").Text = "SINV-1"
                                  ' The paid amount is typed as 12 and must come back formatted as
                                  ' 12.00 after the save reloads the GRN; the invoice date must
                                  ' come back as today.
                                  Member(Of TextBox)(frm, "txtPaidAmount").Text = "12"
                                  Member(Of Button)(frm, "btnSave").PerformClick()
                                  Application.DoEvents()
                                  Assert.Equal("SINV-1", Member(Of TextBox)(frm, "txtInvoiceRef").Text)
                                  Assert.Equal("12.00", Member(Of TextBox)(frm, "txtPaidAmount").Text)
                                  Assert.Equal(Date.Today, Member(Of DateTimePicker)(frm, "dtpInvoiceDate").Value.Date)
                              End Using
                          Finally
                              oPick.Dispose()
                          End Try
                          ' Both the GRN save and the invoice payment update must reach the
                          ' server, and each must report success in its own box.
                          Assert.Contains("GRNSaveByte", oLog.ToString())
                          Assert.Contains("GRN successfully updated.", lstMessages)
                          Assert.Contains("SaveGRNInvoicePaymentUpdate", oLog.ToString())
                          Assert.Contains("Invoice payment successfully updated.", lstMessages)
                          ' The screen reloads from each save's answer with no error box.
                          Assert.DoesNotContain(lstMessages, Function(s) s.Contains("does not belong") OrElse s.Contains("Object reference") OrElse s.Contains("DBNull") OrElse s.Contains("DateTime"))
                      End Sub)
    End Sub

    ''' <summary>
    ''' Checks the key filter of the receive dialog's quantity box: a digit and Backspace pass, and
    ''' a letter is refused.
    ''' </summary>
    <Fact>
    Public Sub GRN_AQuantityTypedInTheReceiveDialogCanBeCorrectedWithBackspace()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The outstanding order is picked as in the GRN test above, so the new
                          ' GRN has a line to receive.
                          Dim oPick As Timer = WhenOpen("frmOutstandingDeliveries", Sub(f)
                                                                                        Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                        Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvDetails")
                                                                                        dgv.CurrentCell = dgv.Rows(0).Cells(0)
                                                                                        Member(Of Button)(f, "btnReceive").PerformClick()
                                                                                    End Sub)
                          ' The receive dialog of the order's line: a digit and Backspace reach the quantity box, a letter does not.
                          Dim lstTaken As New List(Of Boolean)
                          ' The handler closes the receive dialog after trying its three keys, so
                          ' the Receive Products click can return.
                          Dim oReceive As Timer = WhenOpen("frmReceiveSimple", Sub(f)
                                                                                   Dim txtQuantity As TextBox = Member(Of TextBox)(f, "txtQuantity")
                                                                                   ' The keys go in the order 7, Backspace, x, and
                                                                                   ' lstTaken keeps one result per key in that order.
                                                                                   For Each cKey As Char In {"7"c, ControlChars.Back, "x"c}
                                                                                       Dim e As New KeyPressEventArgs(cKey)
                                                                                       ' OnKeyPress is protected on Control, so it is
                                                                                       ' reached by reflection. It raises the box's
                                                                                       ' KeyPress handlers with this same argument, and a
                                                                                       ' handler that refuses the key sets Handled.
                                                                                       GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtQuantity, {e})
                                                                                       ' A key counts as taken when no handler set Handled,
                                                                                       ' which gives the expected True, True, False.
                                                                                       lstTaken.Add(Not e.Handled)
                                                                                   Next
                                                                                   f.Close()
                                                                               End Sub)
                          Try
                              Using frm As New callarel.frmGRN(False)
                                  frm.Show()
                                  Application.DoEvents()
                                  CType(Member(Of ToolStripSplitButton)(frm, "tssbNew"), ToolStripSplitButton).PerformButtonClick()
                                  Application.DoEvents()
                                  ' Receive Products opens the receive dialog whose handler tries
                                  ' the keys.
                                  Member(Of Button)(frm, "btnReceiveProducts").PerformClick()
                                  Application.DoEvents()
                              End Using
                          Finally
                              ' Both handler timers are disposed: the order picker's and the
                              ' receive dialog's.
                              oPick.Dispose()
                              oReceive.Dispose()
                          End Try
                          Assert.Equal({True, True, False}, lstTaken.ToArray())
                      End Sub)
    End Sub

    ''' <summary>
    ''' Saves a new stock transfer of two products to site 2 with a note, opens it again through the
    ''' search, and checks that its header and lines come back.
    ''' </summary>
    <Fact>
    Public Sub StockTransfer_TwoProductsAreSentToTheOtherSiteAndOpenedAgain()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The items dialog: 2 chargers and a phone.
                          Dim oItems As Timer = WhenOpen("frmStockTransferDetail", Sub(f)
                                                                                       ' Quantities are written on the bound rows, 2 on row
                                                                                       ' 0 and 1 on row 1. Close, not OK, returns to the
                                                                                       ' transfer screen.
                                                                                       Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                       Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgSTDetail")
                                                                                       CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("QuantityOrdered") = 2
                                                                                       CType(dgv.Rows(1).DataBoundItem, DataRowView).Row("QuantityOrdered") = 1
                                                                                       Member(Of Button)(f, "btnClose").PerformClick()
                                                                                   End Sub)
                          ' Open's search: the transfer saved is listed and picked.
                          Dim lstFound As New List(Of String)
                          Dim oSearch As Timer = WhenOpen("frmStockTransferSearch", Sub(f)
                                                                                        Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                        Dim dg As DataGrid = Member(Of DataGrid)(f, "dgSTSearch")
                                                                                        ' Each listed transfer is recorded as its reference,
                                                                                        ' status, sending site and receiving site joined by
                                                                                        ' spaces, before the first row is picked. Later
                                                                                        ' asserts take the reference from before the first
                                                                                        ' space and test the end of the string.
                                                                                        lstFound.AddRange(CType(dg.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("Reference") & " " & r("TransferStatus") & " " & r("SendingSite") & " " & r("ReceivingSite"))))
                                                                                        ' A DataGrid picks its row through CurrentRowIndex,
                                                                                        ' not CurrentCell; row 0 is the one Select opens.
                                                                                        dg.CurrentRowIndex = 0
                                                                                        Member(Of Button)(f, "btnSelect").PerformClick()
                                                                                    End Sub)
                          Try
                              ' As the main window's Stock Transfer button opens it (frmMain.16).
                              Using frm As New callarel.frmStockTransfer()
                                  frm.Show()
                                  Application.DoEvents()
                                  Member(Of Button)(frm, "btnNew").PerformClick()
                                  ' The receiving site is chosen by value as 2; the product search
                                  ' log below shows the transfer going from site 1 to site 2.
                                  Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 2
                                  ' Items is clicked after New and the receiving site. The log
                                  ' shows that the transfer already has id 1 when its product
                                  ' search runs.
                                  Member(Of Button)(frm, "btnSelectItems").PerformClick()
                                  Application.DoEvents()
                                  Member(Of TextBox)(frm, "txtNote").Text = "Weekly top-up"
                                  Member(Of Button)(frm, "btnSave").PerformClick()
                                  Application.DoEvents()
                                  ' Open brings up the search handled above and loads the picked
                                  ' transfer into this same form.
                                  Member(Of Button)(frm, "btnOpen").PerformClick()
                                  Application.DoEvents()
                                  ' Opened as saved, with its two lines.
                                  Assert.Equal(lstFound.Single().Split(" "c)(0), Member(Of TextBox)(frm, "txtReference").Text)
                                  Assert.Equal("Weekly top-up", Member(Of TextBox)(frm, "txtNote").Text)
                                  Assert.Equal("Town Branch", Member(Of ComboBox)(frm, "cmbReceivingSite").Text)
                                  ' The grid's blank new row is left out of the count.
                                  Assert.Equal(2, Member(Of DataGridView)(frm, "dgSTDetail").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                              End Using
                          Finally
                              oItems.Dispose()
                              oSearch.Dispose()
                          End Try
                          ' The search row must end with the status Modified, then Head Office and
                          ' Town Branch as sending and receiving sites.
                          Assert.EndsWith(" Modified Head Office Town Branch", lstFound.Single())
                          ' The new transfer is saved before its items are picked.
                          Assert.Contains("StockTransferDetailProductSearch StockTransferID=1 SendingSiteID=1 ReceivingSiteID=2", oLog.ToString())
                          ' The update carries two detail rows. The string stops after them, so
                          ' any tables logged later on that line do not matter.
                          Assert.Contains("StockTransferUpdate dsChanges=DataSet[StockTransferDetail(2)", oLog.ToString())
                          ' Shown again after the save with its expiry date, no error.
                          Assert.Equal("Stock Transfer Order successfully updated", lstMessages.Last())
                          Assert.Contains("StockTransferSelect StockTransferID=1", oLog.ToString())
                          Assert.DoesNotContain(lstMessages, Function(s) s.Contains("DateTime"))
                      End Sub)
    End Sub

    ''' <summary>
    ''' Checks that typing a quantity, clearing it and typing another takes only the final quantity
    ''' from the sending site's available stock, and that the saved line is sent.
    ''' </summary>
    <Fact>
    Public Sub StockTransfer_AQuantityClearedAndTypedAgainIsSentAndTakenFromTheStockOnce()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The items dialog: the first product's quantity typed, cleared, then typed again.
                          Dim iTaken As Integer = -1
                          Dim sError As String = Nothing
                          Dim oItems As Timer = WhenOpen("frmStockTransferDetail", Sub(f)
                                                                                       Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                       Dim drLine As DataRow = CType(Member(Of DataGridView)(f, "dgSTDetail").Rows(0).DataBoundItem, DataRowView).Row
                                                                                       ' The available quantity is read before any change,
                                                                                       ' as the baseline for what the edits take.
                                                                                       Dim iBefore As Integer = CInt(drLine("SendingSiteQtyAvailable"))
                                                                                       Try
                                                                                           ' The loop writes 2, then DBNull as a cleared cell
                                                                                           ' would, then 3. Each write runs the row's column
                                                                                           ' change handling, and any exception from it is kept
                                                                                           ' in sError rather than escaping the timer tick.
                                                                                           For Each oQty As Object In {2, DBNull.Value, 3}
                                                                                               drLine("QuantityOrdered") = oQty
                                                                                           Next
                                                                                       Catch ex As Exception
                                                                                           sError = ex.Message
                                                                                       End Try
                                                                                       ' The expected 3 means the available quantity
                                                                                       ' reflects only the last value: from a start of A,
                                                                                       ' the row must end at A-3, not at A-5, which
                                                                                       ' counting both 2 and 3 would give.
                                                                                       iTaken = iBefore - CInt(drLine("SendingSiteQtyAvailable"))
                                                                                       Member(Of Button)(f, "btnClose").PerformClick()
                                                                                   End Sub)
                          Try
                              ' As the main window's Stock Transfer button opens it (frmMain.16).
                              Using frm As New callarel.frmStockTransfer()
                                  frm.Show()
                                  Application.DoEvents()
                                  Member(Of Button)(frm, "btnNew").PerformClick()
                                  Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 2
                                  Member(Of Button)(frm, "btnSelectItems").PerformClick()
                                  Application.DoEvents()
                                  ' Save runs with no note; only the one line with a quantity is
                                  ' expected in the update.
                                  Member(Of Button)(frm, "btnSave").PerformClick()
                                  Application.DoEvents()
                              End Using
                          Finally
                              oItems.Dispose()
                          End Try
                          ' The second quantity is taken, once, from the stock available, and the line is sent.
                          Assert.Null(sError)
                          Assert.Equal(3, iTaken)
                          ' Exactly one detail row is sent: the line whose quantity ended at 3.
                          Assert.Contains("StockTransferUpdate dsChanges=DataSet[StockTransferDetail(1)", oLog.ToString())
                          Assert.Equal("Stock Transfer Order successfully updated", lstMessages.Last())
                      End Sub)
    End Sub

    ''' <summary>
    ''' Runs a blind count over one department, scans four codes and saves them, then checks the
    ''' save's tables and that Open's search lists the count after the two shipped ones.
    ''' </summary>
    <Fact>
    Public Sub BlindStockTake_AScannedCountIsSavedWithItsSiteAndDepartmentAndFoundByOpen()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Open's search lists the stock takes.
                          Dim lstFound As New List(Of String)
                          ' This handler only lists the search's descriptions and closes the
                          ' search, so nothing is opened from it.
                          Dim oSearch As Timer = WhenOpen("frmBlindStockTakeSearch", Sub(f)
                                                                                         Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                         ' Each row's description is read from its bound
                                                                                         ' DataRowView, in the grid's order.
                                                                                         lstFound.AddRange(Member(Of DataGridView)(f, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("Decription"))))
                                                                                         f.Close()
                                                                                     End Sub)
                          ' As the main window's Blind Stock Take button opens it.
                          Using frm As New callarel.frmBlindStockTake()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnNew").PerformClick()
                              ' One department is ticked before Start; the save later carries
                              ' exactly one department row.
                              Member(Of CheckedListBox)(frm, "chkListProductDepartments").SetItemChecked(0, True)
                              Member(Of TextBox)(frm, "txtDecription").Text = "December blind count"
                              ' Start runs before the scanning; the scan box is then fed one code
                              ' at a time.
                              Member(Of Button)(frm, "btnStart").PerformClick()
                              Application.DoEvents()
                              Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtScanItem")
                              ' CHG1 twice, then CASE1 and PHX1 (distinct products of the shipped data).
                              For Each sCode As String In {"CHG1", "CHG1", "CASE1", "PHX1"}
                                  txtScan.Text = sCode
                                  ' OnKeyUp is protected, so reflection calls it with Enter to
                                  ' raise the box's KeyUp handlers as an Enter from a scanner
                                  ' would. DoEvents after each call lets the grid update before
                                  ' the next code.
                                  GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
                                  Application.DoEvents()
                              Next
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                              ' A repeated code adds to its existing line instead of making a new
                              ' one: two CHG1 scans give one line of 2, so there are three lines
                              ' in scan order.
                              Assert.Equal({"CHG1 2", "CASE1 1", "PHX1 1"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ProductCode").Value.ToString & " " & r.Cells("ScannedQty").Value.ToString))
                              Member(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()
                              ' btnOpenSaleorder is this screen's Open button; its search is
                              ' handled above.
                              Member(Of Button)(frm, "btnOpenSaleorder").PerformClick()
                          End Using
                          oSearch.Dispose()
                          ' The save log pins one header, one department and three lines, which
                          ' matches the merged scan lines.
                          Assert.Contains("SaveBlindStockTake dsChanges=DataSet[tblStockTake(1),tblStockTakeDepartment(1),tblStockTakeDetail(3)]", oLog.ToString())
                          ' Exactly one box appears in the whole run, the save's success; the
                          ' search raises none.
                          Assert.Equal({"Successfully saved."}, lstMessages)
                          ' The new count is listed after the two shipped ones, in the search's
                          ' own order.
                          Assert.Equal({"Monthly count", "Year end count", "December blind count"}, lstFound)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Saves a count, opens it on a fresh screen through Open's search, checks its header and
    ''' lines, and saves it again. A second search then checks that no duplicate count was made.
    ''' </summary>
    <Fact>
    Public Sub BlindStockTake_ASavedCountOpenedOnAFreshScreenShowsItsOwnHeaderAndLinesAndIsSavedAgainAlone()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The first screen only creates and saves the count, and is disposed
                          ' before the fresh screen opens.
                          Using frm As New callarel.frmBlindStockTake()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnNew").PerformClick()
                              Member(Of CheckedListBox)(frm, "chkListProductDepartments").SetItemChecked(0, True)
                              Member(Of TextBox)(frm, "txtDecription").Text = "Tuesday blind count"
                              Member(Of Button)(frm, "btnStart").PerformClick()
                              Application.DoEvents()
                              Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtScanItem")
                              For Each sCode As String In {"CHG1", "PHX1"}
                                  txtScan.Text = sCode
                                  GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
                                  Application.DoEvents()
                              Next
                              ' The save's box is answered by the message timer while this click
                              ' runs.
                              Member(Of Button)(frm, "btnSave").PerformClick()
                          End Using
                          ' The next day a fresh screen opens it through Open's search (which lists the takes), and saves it again.
                          Dim lstFound As New List(Of String)
                          Using frm As New callarel.frmBlindStockTake()
                              frm.Show()
                              Application.DoEvents()
                              ' Two passes share one handler. The first pass picks the saved count
                              ' and loads it; the second only lists the search again and closes
                              ' it, so lstFound ends as the list stands after the second save.
                              For Each bPick As Boolean In {True, False}
                                  Dim oSearch As Timer = WhenOpen("frmBlindStockTakeSearch", Sub(f)
                                                                                                 Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                 Dim dgvFound As DataGridView = Member(Of DataGridView)(f, "dgvDetails")
                                                                                                 ' lstFound is cleared on each pass, so only the
                                                                                                 ' latest listing is kept.
                                                                                                 lstFound.Clear()
                                                                                                 lstFound.AddRange(dgvFound.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("Decription"))))
                                                                                                 ' On the listing-only pass the search is closed and
                                                                                                 ' the handler returns before any row is picked.
                                                                                                 If Not bPick Then f.Close() : Exit Sub
                                                                                                 ' The row is found by the description's index in the
                                                                                                 ' list just read, which relies on the grid rows
                                                                                                 ' being in that same order. The current cell must be
                                                                                                 ' a visible one, because a DataGridView refuses an
                                                                                                 ' invisible cell as its current cell.
                                                                                                 dgvFound.CurrentCell = dgvFound.Rows(lstFound.IndexOf("Tuesday blind count")).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                                                                                                 Member(Of Button)(f, "btnSelect").PerformClick()
                                                                                             End Sub)
                                  ' The timer is disposed as soon as Open returns, so the next
                                  ' pass starts with its own handler and its own bPick.
                                  Member(Of Button)(frm, "btnOpenSaleorder").PerformClick()
                                  oSearch.Dispose()
                                  If bPick Then
                                      ' The loaded screen must show this count's description and
                                      ' exactly its two lines, CHG1 then PHX1.
                                      Assert.Equal("Tuesday blind count", Member(Of TextBox)(frm, "txtDecription").Text)
                                      Assert.Equal({"CHG1", "PHX1"}, Member(Of DataGridView)(frm, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)))
                                      Member(Of Button)(frm, "btnSave").PerformClick()
                                  End If
                              Next
                          End Using
                          ' There are two success boxes, one per save. A fourth description in
                          ' lstFound would mean the second save had added a new count instead of
                          ' updating this one.
                          Assert.Equal({"Successfully saved.", "Successfully saved."}, lstMessages)
                          Assert.Equal({"Monthly count", "Year end count", "Tuesday blind count"}, lstFound)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Closes a count with an unsaved scan while the service address cannot be reached, answers Yes
    ''' to saving, and checks that the form stays open with its line.
    ''' </summary>
    <Fact>
    Public Sub BlindStockTake_ACountWhoseSaveFailsOnClosingStaysOpen()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmBlindStockTake()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnNew").PerformClick()
                              Member(Of CheckedListBox)(frm, "chkListProductDepartments").SetItemChecked(0, True)
                              Member(Of TextBox)(frm, "txtDecription").Text = "Friday blind count"
                              Member(Of Button)(frm, "btnStart").PerformClick()
                              Application.DoEvents()
                              Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtScanItem")
                              txtScan.Text = "CHG1"
                              GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
                              Application.DoEvents()
                              ' Closed with Yes to saving while the server cannot be reached: the count is not lost.
                              Dim sUrl As String = Common.oWS.Url
                              Common.oWS.Url = "http://127.0.0.1:1/wsMain.asmx"
                              Try
                                  ' Close raises the save prompt, which the message timer answers
                                  ' Yes, so the save is attempted during Close.
                                  frm.Close()
                                  Application.DoEvents()
                              Finally
                                  Common.oWS.Url = sUrl
                              End Try
                              ' A form that is still visible shows the close was cancelled after
                              ' the failed save.
                              Assert.True(frm.Visible)
                              ' Only the first box is pinned, as the prompt. The text of any
                              ' failure box is left free, but no success box may appear.
                              Assert.Equal({"Do you want to save the changes?"}, lstMessages.Take(1))
                              Assert.DoesNotContain("Successfully saved.", lstMessages)
                              ' The single scanned line is still in the grid as one CHG1.
                              Assert.Equal({"CHG1 1"}, Member(Of DataGridView)(frm, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ProductCode").Value.ToString & " " & r.Cells("ScannedQty").Value.ToString))
                          End Using
                      End Sub)
    End Sub

    ''' <summary>
    ''' Types new selling prices into the first two rows through the grid's editing control, saves
    ''' them, and checks that both prices come back and that two price rows were sent.
    ''' </summary>
    <Fact>
    Public Sub ProductPrice_TwoChangedSellingPricesAreSavedAndShownAgain()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Product Price button opens it.
                          Using frm As New callarel.frmProductPrice()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              ' Typed into each cell as a user does (its edit begins with the product's price rules).
                              For Each oPrice In {New With {.Row = 0, .Text = "12.5"}, New With {.Row = 1, .Text = "159"}}
                                  ' Each price goes through focus, BeginEdit, the editing
                                  ' control's text, NotifyCurrentCellDirty and EndEdit, so the
                                  ' grid's edit events run as they do for typing. Setting the cell
                                  ' value directly would not raise the begin-edit event.
                                  dgv.Focus()
                                  dgv.CurrentCell = dgv.Rows(oPrice.Row).Cells("SellingPrice")
                                  dgv.BeginEdit(True)
                                  dgv.EditingControl.Text = oPrice.Text
                                  dgv.NotifyCurrentCellDirty(True)
                                  dgv.EndEdit()
                              Next
                              ' btnSelect saves here; the price save appears in the log after it
                              ' is clicked.
                              Member(Of Button)(frm, "btnSelect").PerformClick()
                              Application.DoEvents()
                              ' Shown again as saved.
                              Assert.Equal({12.5D, 159D}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("SellingPrice").Value)))
                          End Using
                          Assert.Contains("ProductPriceCountrySave dsChanges=DataSet[tblProductPriceCountry(2)]", oLog.ToString())
                          ' No box may name DataColumn, which would point to a column error in the
                          ' grid or the save.
                          Assert.DoesNotContain(lstMessages, Function(s) s.Contains("DataColumn"))
                      End Sub)
    End Sub

    ''' <summary>
    ''' Downloads all products of the first service provider and checks that the run's result screen
    ''' lists CHG1 and TAR24 as active, with their descriptions.
    ''' </summary>
    <Fact>
    Public Sub ProductDownload_EndsWithTheProductsOfItsRun()
        OnShippedData(Sub(oLog, lstMessages)
                          Dim lstDownloaded As New List(Of String)
                          ' The give-up time is 60 seconds from the start. Only after that does
                          ' the timer close the waiting dialog, so a run that never ends cannot
                          ' hold the test forever.
                          Dim dtGiveUp As Date = Now.AddSeconds(60)
                          ' The run's result screen is read and closed; the waiting dialog is closed only if the run never ends.
                          Dim oTimer As New Timer With {.Interval = 200}
                          AddHandler oTimer.Tick, Sub()
                                                      ' A result screen is read and closed whenever it is
                                                      ' found, while the waiting dialog matches only once
                                                      ' Now passes dtGiveUp. The list is copied before any
                                                      ' form closes.
                                                      For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "frmSynchconizeDataResualts" OrElse (o.GetType().Name = "frmProductSynchcnizeWaiting" AndAlso Now > dtGiveUp)).ToList()
                                                          ' Cells 1, 3 and 4 are joined with a bar, for
                                                          ' example CHG1|True|Charger. Convert.ToString does
                                                          ' not throw on DBNull as CStr does, so blank flag or
                                                          ' description cells do not stop the tick.
                                                          If f.GetType().Name = "frmSynchconizeDataResualts" Then lstDownloaded.AddRange(Member(Of DataGridView)(f, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", CStr(r.Cells(1).Value), Convert.ToString(r.Cells(3).Value), Convert.ToString(r.Cells(4).Value))))
                                                          f.Close()
                                                      Next
                                                  End Sub
                          oTimer.Start()
                          ' The shipped dealer settings (tblDealer1) are those of the company's own sign-in, of no dealer code.
                          cSession.DealerCode = ""
                          ' As the main window's Product Download button opens it (frmMain.19).
                          Using frm As New callarel.frmSynchronize(False)
                              frm.Show()
                              Application.DoEvents()
                              ' The first provider is ticked and searched before all products are
                              ' selected.
                              Member(Of CheckedListBox)(frm, "chlServiceProviders").SetItemChecked(0, True)
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Member(Of CheckBox)(frm, "chkSelectAllProducts").Checked = True
                              ' Update starts the run whose screens the timer above reads and
                              ' closes.
                              Member(Of Button)(frm, "btnupdate").PerformClick()
                          End Using
                          oTimer.Dispose()
                          ' The trailing space keeps iSynchronisingID=1 from also matching 10 or
                          ' 12.
                          Assert.Contains("ProductListForSyncronisingID iSynchronisingID=1 ", oLog.ToString())
                          ' Each product with its Active flag and description (TAR24's are held by more than one area's data).
                          Assert.Contains("CHG1|True|Charger", lstDownloaded)
                          Assert.Contains("TAR24|True|Standard 24m tariff", lstDownloaded)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Searches the product setup list, picks PHX1 and selects it, then checks that the search ran,
    ''' that the web application's address was read, and that no null reference box appeared.
    ''' </summary>
    <Fact>
    Public Sub ProductSearch_ListsTheProductsAndSelectOpensThePickedOneInTheWebApplication()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Product button opens it (frmMain.19).
                          Using frm As New callarel.frmProductSearchNew()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              ' The codes are read once so that PHX1's row can be found by its
                              ' index in the grid.
                              Dim lstCodes As List(Of String) = dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)).ToList()
                              Assert.Contains("CHG1", lstCodes)
                              dgv.CurrentCell = dgv.Rows(lstCodes.IndexOf("PHX1")).Cells("ProductCode")
                              Member(Of Button)(frm, "btnSelect").PerformClick()
                              Application.DoEvents()
                          End Using
                          Assert.Contains("ProductSearchForProductSetup", oLog.ToString())
                          ' The web application's address (tblApplication 9) is read; opening it needs a browser.
                          Assert.Contains("ApplicationList", oLog.ToString())
                          Assert.DoesNotContain(lstMessages, Function(s) s.Contains("Object reference"))
                      End Sub)
    End Sub

    ''' <summary>
    ''' Moves two of the first listed product to location 3 and checks the transfer update and its
    ''' success box.
    ''' </summary>
    <Fact>
    Public Sub InternalTransfer_TwoChargersAreMovedToTheStockRoom()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Stock Internal Transfer button opens it (frmMain.16).
                          Using frm As New callarel.frmInternalTransfer()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              ' Selection, quantity and new location are set on the bound row
                              ' rather than through the grid's cells.
                              Dim dr As DataRow = CType(dgv.Rows(0).DataBoundItem, DataRowView).Row
                              dr("bIsSelect") = True
                              dr("TranferQuantity") = 2
                              dr("NewLocation") = 3
                              Member(Of Button)(frm, "btnApply").PerformClick()
                              Application.DoEvents()
                          End Using
                          ' The regex requires no trackable items, two inventory rows, and one
                          ' inventory audit row somewhere inside the audit set's brackets. [^]]*
                          ' skips any tables listed before that row without leaving the brackets.
                          Assert.Matches("InternalTransferItemUpdate dsTrackableItem=null dsInventory=DataSet\[tblInventory\(2\)\] dsInventoryAudit=DataSet\[[^]]*tblInventoryAudit\(1\)", oLog.ToString())
                          Assert.Equal({"Successfully Transfered."}, lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Edits one maximum quantity and saves it, then checks that the update's source set carries
    ''' empty site and product tables followed by the stock level table.
    ''' </summary>
    <Fact>
    Public Sub ProductStockLevels_ANewMaximumIsSavedWithTheUser()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Product Stock Levels button opens it (frmMain.20).
                          Using oMain As New Form, frm As New callarel.frmProductStockLevels()
                              ' SalestarOwner is set to an empty Form that is created and disposed
                              ' together with the screen.
                              frm.SalestarOwner = oMain
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              ' MaxQty_2 is a grid column; the 7 goes through the editing control
                              ' as a typed value would.
                              dgv.CurrentCell = dgv.Rows(0).Cells("MaxQty_2")
                              dgv.BeginEdit(True)
                              dgv.EditingControl.Text = "7"
                              dgv.EndEdit()
                              Member(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()
                          End Using
                          ' The assert stops at the open bracket, so the count of stock level rows
                          ' is not pinned.
                          Assert.Contains("ProductSiteLevelStockUpdate dsSource=DataSet[tblSite(0),tblProduct(0),tblProductSiteStockLevel(", oLog.ToString())
                          Assert.Equal({"Successfully saved."}, lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Creates a new despatch for a pending sale and checks that it loads only that sale's line, is
    ''' saved under a new id, and reloads that line alone.
    ''' </summary>
    <Fact>
    Public Sub Despatch_TheNewDespatchOfAPendingSaleIsSavedUnderItsOwnNumber()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The pending sale despatches: the sale picked.
                          Dim oPending As Timer = WhenOpen("frmDespatchNSearchPending", Sub(f)
                                                                                            ' Both the current cell and the row's selection are
                                                                                            ' set, so the row is picked whichever of the two
                                                                                            ' Select reads.
                                                                                            Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvDetails")
                                                                                            dgv.CurrentCell = dgv.Rows(0).Cells(0)
                                                                                            dgv.Rows(0).Selected = True
                                                                                            Member(Of Button)(f, "btnSelect").PerformClick()
                                                                                        End Sub)
                          Try
                              ' As the main window's Despatch button opens it (frmMain.18).
                              Using frm As New callarel.frmDespatchN()
                                  frm.Show()
                                  Application.DoEvents()
                                  ' New opens the pending search handled above; its pick loads the
                                  ' sale into a new despatch.
                                  Member(Of Button)(frm, "btnNew").PerformClick()
                                  Application.DoEvents()
                                  ' A new despatch, not the sale's earlier one (DN51).
                                  Assert.NotEqual("DN51", Member(Of Label)(frm, "lblDespatchReference").Text)
                                  ' Only the sale's own line (411, CHG1), none of another order's.
                                  Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                                  Assert.Equal({"CHG1"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)))
                                  ' The one line is made current and its quantity raised twice
                                  ' before Save.
                                  dgv.CurrentCell = dgv.Rows(0).Cells(0)
                                  Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                  Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                                  Member(Of Button)(frm, "btnSave").PerformClick()
                                  Application.DoEvents()
                                  ' Reopened, the saved despatch holds that line alone.
                                  Assert.Equal(1, dgv.Rows.Count)
                              End Using
                          Finally
                              oPending.Dispose()
                          End Try
                          ' Loading a new despatch asks for despatch 0 of sale 41.
                          Assert.Contains("DespatchLoadDataNew iDespatchID=0 iSaleID=41", oLog.ToString())
                          ' The save buffer must hold one despatch line and one sale order line,
                          ' with empty connection tables.
                          Assert.Matches("SaleDespatchSaveByte bufIntegSaveByte=\S*tblDespatchDetail\(1\),\S*tblSaleOrderDetail\(1\),tblConnection\(0\),tblConnectionComponent\(0\)", oLog.ToString())
                          ' The reload after saving must ask for an id other than 0 or 51. For
                          ' example, iDespatchID=52 iSaleID=41 matches and iDespatchID=51
                          ' iSaleID=41 does not; the space inside the lookahead lets an id such as
                          ' 510 through.
                          Assert.Matches("DespatchLoadDataNew iDespatchID=(?!0 |51 )\d+ iSaleID=41", oLog.ToString())
                          Assert.Contains("Successfully Updated", lstMessages)
                          ' No box may carry the text of a missing column, null reference or
                          ' missing row error.
                          Assert.DoesNotContain(lstMessages, Function(m) m.Contains("does not belong") OrElse m.Contains("Object reference") OrElse m.Contains("no row"))
                      End Sub)
    End Sub

    <Fact>
    Public Sub Despatch_StepsToTheNextLineOfADespatchWhoseLinesAreAllIntangible()
        OnShippedData(Sub(oLog, lstMessages)
                          Dim drNext As DataRow = Nothing
                          ' As the manager's despatch button opens it (frmManager.17).
                          Using frm As New callarel.frmDespatchN(51, 41)
                              frm.Show()
                              Application.DoEvents()
                              ' The despatch holds a second line, and both lines are intangible.
                              Dim tblDetail As DataTable = CType(Member(Of DataGridView)(frm, "dgvDetails").DataSource, DataView).Table
                              ' A second line is copied from the first through ItemArray and given
                              ' id 512 before it is added, so the table does not hold two lines
                              ' with the same id.
                              Dim drSecond As DataRow = tblDetail.NewRow()
                              drSecond.ItemArray = tblDetail.Rows(0).ItemArray
                              drSecond("DespatchDetailID") = 512
                              tblDetail.Rows.Add(drSecond)
                              ' Every line, the copy included, is marked intangible.
                              For Each dr As DataRow In tblDetail.Rows
                                  dr("bIntangible") = True
                              Next
                              Application.DoEvents()
                              ' As frmDespatchNSimple's Next button steps.
                              drNext = frm.SelectSubsequentRowOfGrid(511, True)
                          End Using
                          Assert.Equal(512, CInt(drNext("DespatchDetailID")))
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Lists the product prices and checks that CHG1 appears exactly once, selling at 10.
    ''' </summary>
    <Fact>
    Public Sub ProductPrice_SearchListsTheProductsPrices()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Product Price button opens it (frmMain.19).
                          Using oMain As New Form, frm As New callarel.frmProductPrice()
                              frm.SalestarOwner = oMain
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              ' Single fails if CHG1 is missing or listed twice.
                              Dim drCharger As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ProductCode").Value) = "CHG1")
                              Assert.Equal(10D, CDec(drCharger.Cells("SellingPrice").Value))
                          End Using
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens the download screen, checks that the constructor reports it can download, and lists
    ''' the products of the first provider ticked.
    ''' </summary>
    <Fact>
    Public Sub ProductDownload_ListsTheDPointsProductsOfTheServiceProviderTicked()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Product Download button opens it (frmMain.19), the company's d-point being this server.
                          Dim bCanDownload As Boolean
                          Using oMain As New Form, frm As New callarel.frmSynchronize(bCanDownload)
                              Assert.True(bCanDownload)
                              frm.SalestarOwner = oMain
                              frm.Show()
                              Application.DoEvents()
                              Member(Of CheckedListBox)(frm, "chlServiceProviders").SetItemChecked(0, True)
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              Assert.Contains("CHG1", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)))
                          End Using
                          ' The search sends no name or code, and the ticked provider as supplier
                          ' list 1.
                          Assert.Contains("ProductSynchronisingSearch sNameORProductCode= sSupplierIDList=1", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Lists the history of CHG1 and checks that GRN91 is among the references. Every other filter
    ''' is sent as 0 or blank, with site 1.
    ''' </summary>
    <Fact>
    Public Sub StockTracker_ListsTheHistoryOfTheProductCodeEntered()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Stock Tracker button opens it (frmMain.16).
                          Using frm As New callarel.frmStockTracker()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of TextBox)(frm, "txtProductCode").Text = "CHG1"
                              Member(Of Button)(frm, "btnList").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvList")
                              Assert.Contains("GRN91", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Reference").Value)))
                          End Using
                          Assert.Contains("StockHistoryReport SupplierID=0 Category=0 Department=0 SupplierProductCode= ProductCode=CHG1 ProductName= CurrentStatus=0 SiteId=1", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Renames the first stock take and adds one for site 2, saves both, and checks that the
    ''' reloaded list shows each with its site name.
    ''' </summary>
    <Fact>
    Public Sub StockTake_AChangedAndANewStockTakeAreSavedAndListedAgain()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Stock Take button opens it (frmMain.16).
                          Using frm As New callarel.frmStockTake()
                              frm.Show()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvList")
                              CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("Decription") = "Monthly count, shop floor"
                              ' The grid's source is the DataTable itself, so a row added to the
                              ' table appears in the grid.
                              Dim tbl As DataTable = CType(dgv.DataSource, DataTable)
                              Dim dr As DataRow = tbl.NewRow()
                              dr("Decription") = "Branch spot check"
                              dr("SiteID") = 2
                              tbl.Rows.Add(dr)
                              ' The save sends two changed rows: one modified and one added.
                              Member(Of Button)(frm, "btnSave").PerformClick()
                              ' The list read again shows both as saved, the new one with its site.
                              Dim lstListed As List(Of String) = dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Decription").Value & " " & r.Cells("SiteName").Value)).ToList()
                              Assert.Contains("Monthly count, shop floor Head Office", lstListed)
                              Assert.Contains("Branch spot check Town Branch", lstListed)
                          End Using
                          Assert.Contains("SaveStockTake DsChanges=DataSet[tblStockTake(2)]", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Marks the first discrepancy Resolved and saves; only that one row is sent.
    ''' </summary>
    <Fact>
    Public Sub StockDiscrepancy_AResolvedDiscrepancyIsSaved()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Stock Discrepancy button opens it (frmMain.16).
                          Using frm As New callarel.frmStockDiscrepancy()
                              frm.Show()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvList")
                              CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("Status") = "Resolved"
                              Member(Of Button)(frm, "btnSave").PerformClick()
                          End Using
                          Assert.Contains("StockDiscrepancySave dsHeader=DataSet[tblStockDiscrepancy(1)]", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens product movement from the first listed discrepancy and checks that the movement screen
    ''' lists that product's moves in order.
    ''' </summary>
    <Fact>
    Public Sub StockDiscrepancyOverView_TheProductMovementOfADiscrepancyShowsThatProductsMoves()
        OnShippedData(Sub(oLog, lstMessages)
                          Dim lstMoves As New List(Of String)
                          Dim oMovement As Timer = WhenOpen("frmProductMovement", Sub(f)
                                                                                       ' References are read from the movement grid and the
                                                                                       ' form is closed, so the movement click can return.
                                                                                       lstMoves.AddRange(Member(Of DataGridView)(f, "dgvProductMovement").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Reference").Value)))
                                                                                       f.Close()
                                                                                   End Sub)
                          ' As the main window's Discrepancy Overview button opens it; PHX1's discrepancy picked.
                          Using frm As New callarel.frmStockDiscrepancyOverView()
                              frm.Show()
                              Application.DoEvents()
                              Member(Of Button)(frm, "btnSearch").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDiscrepancy")
                              dgv.CurrentCell = dgv.Rows(0).Cells("ProductCode")
                              Member(Of Button)(frm, "btnProductMovement").PerformClick()
                          End Using
                          oMovement.Dispose()
                          ' The movement call is for product 9, and it lists exactly GRN92 then
                          ' DN52.
                          Assert.Contains("StockMovement ProductID=9", oLog.ToString())
                          Assert.Equal({"GRN92", "DN52"}, lstMoves)
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Prints the forecast for site 1 and checks that a report viewer opened and that the reorder
    ''' status call went out for that site.
    ''' </summary>
    <Fact>
    Public Sub StockForecast_TheReportOfTheSiteChosenShowsTheServersStockStatus()
        OnShippedData(Sub(oLog, lstMessages)
                          Dim bViewer As Boolean
                          ' The viewer is only noted and closed; bViewer stays False if no viewer
                          ' ever opens.
                          Dim oViewer As Timer = WhenOpen("frmReportViewer", Sub(f)
                                                                                 bViewer = True
                                                                                 f.Close()
                                                                             End Sub)
                          Try
                              ' As the main window's Stock Forecast button opens it (frmMain.16).
                              Using frm As New callarel.frmStockForcast()
                                  frm.Show()
                                  Application.DoEvents()
                                  Member(Of ComboBox)(frm, "cmbReordSite").SelectedValue = 1
                                  Member(Of Button)(frm, "btnPrint").PerformClick()
                                  Application.DoEvents()
                              End Using
                          Finally
                              oViewer.Dispose()
                          End Try
                          Assert.True(bViewer)
                          ' The regex skips whatever is logged before the site, and the space
                          ' after 1 keeps it from matching 10 or 11.
                          Assert.Matches("StockStatusDetails_Reordering .* intSiteID=1 ", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Picks a site and then a user in the first row of the request grid, generates the request,
    ''' and checks the save.
    ''' </summary>
    <Fact>
    Public Sub StockTakeRequest_TheSitesAndUsersChosenAreSentWithTheDepartments()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Stock Take Request button opens it (frmMain.17).
                          Using frm As New callarel.frmStockTakeRequest()
                              frm.Show()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvSiteUser")
                              ' A site and then its user picked in the row's combos, as a user picks them.
                              For Each oPick As String() In {New String() {"Site", "Town Branch"}, New String() {"User", "Administrator"}}
                                  dgv.Focus()
                                  dgv.CurrentCell = dgv.Rows(0).Cells(oPick(0))
                                  dgv.BeginEdit(True)
                                  ' A combo column's editing control is a ComboBox.
                                  ' FindStringExact matches the whole item text, and a result of
                                  ' -1 would leave nothing selected.
                                  Dim cbo As ComboBox = CType(dgv.EditingControl, ComboBox)
                                  cbo.SelectedIndex = cbo.FindStringExact(oPick(1))
                                  dgv.NotifyCurrentCellDirty(True)
                                  dgv.EndEdit()
                              Next
                              ' Generate is a split button on the tsSales strip, found by name
                              ' among its Items.
                              CType(Member(Of ToolStrip)(frm, "tsSales").Items("tssbGenerate"), ToolStripSplitButton).PerformButtonClick()
                              Application.DoEvents()
                          End Using
                          Assert.Contains("EmployeeList SiteID=2", oLog.ToString())
                          Assert.Contains("StockTakeRequestSave dsChanges=DataSet[tblStockTakeRequest(1),tblStockTakeRequestDepartment(1),tblStockTakeRequestSiteUser(1)", oLog.ToString())
                          Assert.Equal({"Successfully saved."}, lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Pastes one number from the clipboard, shows the details of the first result, and checks that
    ''' the lookup sent that number.
    ''' </summary>
    <Fact>
    Public Sub TrackItems_TheNumbersPastedAreLookedUpAndAnItemsDetailsShown()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Track Items button opens it (frmMain.17).
                          Using frm As New callarel.frmTrackItems()
                              frm.Show()
                              Application.DoEvents()
                              ' The clipboard text ends with a line feed, as a pasted list of one
                              ' number per line would.
                              Clipboard.SetText("356938035643809" & vbLf)
                              Member(Of Button)(frm, "btnPasteTrackableNumbers").PerformClick()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                              dgv.CurrentCell = dgv.Rows(0).Cells(0)
                              Member(Of Button)(frm, "btnDisplayDetails").PerformClick()
                              Application.DoEvents()
                              ' Single requires exactly one details form to be open after Display
                              ' Details; that form is closed before the screen is disposed.
                              Dim frmDetails As Form = Application.OpenForms.OfType(Of callarel.frmTrackableItemDetails)().Single()
                              frmDetails.Close()
                          End Using
                          Assert.Contains("TrackItemsList TrackableNumbers={=356938035643809}", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Adds a bin named Bin B2, saves it, and checks that the list shows it and that the update
    ''' carried one row.
    ''' </summary>
    <Fact>
    Public Sub BinBulk_ANewBinIsSavedAndListed()
        OnShippedData(Sub(oLog, lstMessages)
                          ' As the main window's Bin Bulk button opens it (frmMain.20).
                          Using frm As New callarel.frmBinBulkSetup()
                              frm.Show()
                              Application.DoEvents()
                              Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvList")
                              Dim tbl As DataTable = CType(dgv.DataSource, DataTable)
                              Dim dr As DataRow = tbl.NewRow()
                              dr("Name") = "Bin B2"
                              tbl.Rows.Add(dr)
                              Member(Of Button)(frm, "btnSave").PerformClick()
                              ' FormattedValue is read, which is the text the cell shows.
                              Assert.Contains("Bin B2", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").FormattedValue)))
                          End Using
                          Assert.Contains("BinBulkUpdate ds=DataSet[tblBinBulk(1)]", oLog.ToString())
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens a saved sale despatch through the search, prints it and opens its history, then checks
    ''' the calls made and that no box appeared.
    ''' </summary>
    <Fact>
    Public Sub Despatch_OpenListsSaleDespatchesAndTheOpenedOnePrintsAndShowsItsHistory()
        OnShippedData(Sub(oLog, lstMessages)
                          Dim iType As Integer = 0
                          ' The search of saved despatches: its type, then the despatch of the sale order picked.
                          Dim oSearch As Timer = WhenOpen("frmDespatchSearch", Sub(f)
                                                                                   ' iDespatchType is a private field of the search
                                                                                   ' form, read by reflection before its search runs.
                                                                                   iType = CInt(f.GetType().GetField("iDespatchType", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                                                                                   Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                   Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvResult")
                                                                                   dgv.CurrentCell = dgv.Rows(0).Cells("Reference")
                                                                                   dgv.Rows(0).Selected = True
                                                                                   Member(Of Button)(f, "btnSelect").PerformClick()
                                                                               End Sub)
                          ' The history form is closed as soon as it opens.
                          Dim oHistory As Timer = WhenOpen("frmHistory", Sub(f) f.Close())
                          Try
                              ' As the main window's Despatch button opens it (frmMain.18).
                              Using frm As New callarel.frmDespatchN()
                                  frm.Show()
                                  Application.DoEvents()
                                  Member(Of Button)(frm, "btnOpen").PerformClick()
                                  Application.DoEvents()
                                  Assert.Equal("DN51", Member(Of Label)(frm, "lblDespatchReference").Text)
                                  ' Print and History run after the load; History's call names
                                  ' object type 9 and the despatch id 51.
                                  Member(Of Button)(frm, "btnPrint").PerformClick()
                                  Member(Of Button)(frm, "btnHistory").PerformClick()
                                  Application.DoEvents()
                              End Using
                          Finally
                              oSearch.Dispose()
                              oHistory.Dispose()
                          End Try
                          ' Sale-order despatches (type 2), not stock transfers (1).
                          Assert.Equal(2, iType)
                          Assert.Contains("DespatchSearchWithEmployee", oLog.ToString())
                          Assert.Contains("DespatchLoadDataNew iDespatchID=51", oLog.ToString())
                          Assert.Contains("HistoryListForDisplay ObjectTypeID=9 ObjectID=51", oLog.ToString())
                          ' The messages are compared with an empty array, so any box at all fails
                          ' the test.
                          Assert.Equal(New String() {}, lstMessages)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens the history of a despatch on a server whose audit table is empty, and checks that the
    ''' grid has a vertical scroll bar and that no box appears.
    ''' </summary>
    <Fact>
    Public Sub History_ADespatchWithNoHistoryYetOpensWithoutAnErrorAndItsGridScrolls()
        ' A server that holds no audit rows yet.
        Dim dsServer As New DataSet("Server")
        ' The server set holds only tblEventAudit, built by the Table helper. This test does
        ' without OnShippedData and its session data.
        Table(dsServer, "tblEventAudit", "EventAuditID,ObjectTypeID,ObjectID", , "Sentence,HistoryType").ExtendedProperties("Methods") = "HistoryListForDisplay"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StockAreaTests.StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' lstMessages is handed to AnswerMessages and must stay empty. The returned timer is
        ' disposed in Finally.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            StockAreaTests.SignedIn(iPort)
            ' As the despatch screen's History button opens it (frmDespatchN.Purchasing).
            Using frm As New callarel.frmHistory(9, 52, "DN52")
                frm.Show()
                Application.DoEvents()
                ' The scroll bars are checked after the empty list has loaded.
                Assert.Equal(ScrollBars.Vertical, Member(Of DataGridView)(frm, "dgvDetails").ScrollBars)
            End Using
            Assert.Contains("HistoryListForDisplay", oLog.ToString())
            Assert.Empty(lstMessages)
        Finally
            ' Teardown here has no session fields to clear, because only sign-in was done.
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            StockAreaTests.SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Runs oSteps on a stock transfer's despatch items (frmDespatchDetail), opened as frmDespatch's Items button opens them on a
    ''' new despatch of transfer 41 to Town Branch: chargers (7) and cases (9), 10 of each in stock at location 1; then oCheck on
    ''' the despatch's tables and the messages shown.
    ''' </summary>
    Private Shared Sub OnDespatchItems(ByVal oSteps As Action(Of Form), ByVal oCheck As Action(Of DataSet, List(Of String)))
        ' The despatch item tables are built inside a shipped-data job, so the server and session
        ' set up by OnShippedData are in place while the form runs.
        OnShippedData(Sub(oLog, lstMessages)
                          Dim dsDespatch As New DataSet, dsProducts As New DataSet, dsInventory As New DataSet
                          ' Three sets are built from table:column specs: the despatch with its
                          ' detail, audit, audit detail and transfer item tables; the despatchable
                          ' products; and the inventory.
                          For Each oSpec In {New With {.Data = dsDespatch, .Table = "tblDespatch:DespatchID,StockTransferID,ReceivingSiteID,IsCollection"},
                                             New With {.Data = dsDespatch, .Table = "tblDespatchDetail:DespatchDetailID,DespatchID,StockTransferDetailID,SaleOrderDetailID,ProductID,qtyDesregarded,qtyDespatched,CreatedEmployeeID,UpdatedEmployeeID,TempDespatchDetailID,ProductCode,ProductName,ProductDescription"},
                                             New With {.Data = dsDespatch, .Table = "tblInventoryAudit:InventoryAuditID,TempInventoryAuditID,ObjectTypeID,ObjectID,EmployeeID,ProductID,OriginalSiteID,CreatedEmployeeID,Quantity,OriginalLocationID,DestinationLocationID,OldStatusID,NewStatusID,Value,Note,EventDate"},
                                             New With {.Data = dsDespatch, .Table = "tblInventoryAuditDetail:InventoryAuditID"},
                                             New With {.Data = dsDespatch, .Table = "tblStockTransferItem:TrackableItemID"},
                                             New With {.Data = dsProducts, .Table = "Products:ProductID,StockTransferDetailID,ProductClassID,QuantityOrdered,QuantityDespatched,QuantityDesregarded,QuantityOutstanding,bTrackable,ProductCode,ProductName,Description"},
                                             New With {.Data = dsInventory, .Table = "tblInventory:SiteID,LocationID,ProductID,QtyInStock,QtyOnOrder,QtyInTransit,QtyReturnPool,QtyAtRepairCenter,QtyOnLoan,QtyReserved,InStockValue,OnOrderValue,InTransitValue,ReturnPoolValue,AtRepairCenterValue,OnLoanValue,CreatedEmployeeID,Name"}}
                              ' Splitting on the colon gives the table name, then the
                              ' comma-separated columns.
                              Dim tbl As DataTable = oSpec.Data.Tables.Add(oSpec.Table.Split(":"c)(0))
                              For Each sColumn As String In oSpec.Table.Split(":"c)(1).Split(","c)
                                  ' Types follow the column name. IsCollection and bTrackable are
                                  ' Boolean; names ending in Value are Decimal; EventDate is Date;
                                  ' names ending in Code, Name or Description, and Note, are
                                  ' String; all others are Integer. So InStockValue is Decimal,
                                  ' ProductDescription is String and QtyInStock is Integer.
                                  tbl.Columns.Add(sColumn, If(sColumn = "IsCollection" OrElse sColumn = "bTrackable", GetType(Boolean), If(sColumn.EndsWith("Value"), GetType(Decimal), If(sColumn = "EventDate", GetType(Date),
                                                           If(sColumn.EndsWith("Code") OrElse sColumn.EndsWith("Name") OrElse sColumn.EndsWith("Description") OrElse sColumn = "Note", GetType(String), GetType(Integer))))))
                              Next
                          Next
                          ' One despatch header: id 0, transfer 41, receiving site 2, not a
                          ' collection.
                          dsDespatch.Tables("tblDespatch").Rows.Add(0, 41, 2, False)
                          dsProducts.Tables(0).Rows.Add(7, 411, 1, 10, 0, 0, 10, False, "CHG1", "Charger", "Charger")
                          dsProducts.Tables(0).Rows.Add(9, 412, 1, 10, 0, 0, 10, False, "CASE1", "Case", "Case")
                          For Each iProduct As Integer In {7, 9}
                              ' Each product has 10 in stock at site 1, location 1, with zeros in
                              ' every other quantity and value.
                              dsInventory.Tables(0).Rows.Add(1, 1, iProduct, 10, 0, 0, 0, 0, 0, 0, 0D, 0D, 0D, 0D, 0D, 0D, 1, "Main store")
                          Next
                          ' As frmDespatch's Items button opens it.
                          Using frm As New callarel.frmDespatchDetail()
                              frm.Despatch = dsDespatch
                              frm.Inventory = dsInventory
                              ' NewInventory gets Clone, which has the inventory's schema and no
                              ' rows.
                              frm.NewInventory = dsInventory.Clone()
                              frm.DespatchebleProducts = dsProducts
                              ' The type is set to stock transfer before Show.
                              frm.DespatchType = callarel.mCommon.cEnumProduct.enumTransaction.StockTransfer
                              frm.IsCollection = False
                              frm.Show()
                              Application.DoEvents()
                              ' The steps run while the form is open. The check runs after the
                              ' form is disposed, on dsDespatch, which the form was given and the
                              ' test still holds.
                              oSteps(frm)
                          End Using
                          oCheck(dsDespatch, lstMessages)
                      End Sub)
    End Sub

    ''' <summary>Despatch items: 3 chargers and 1 case despatched from one location; an undo of 3 cases, more than were sent, is refused, however many chargers left from there.</summary>
    <Fact>
    Public Sub DespatchItems_AnUndoOfMoreThanTheProductSentIsRefused()
        OnDespatchItems(Sub(frm)
                            Member(Of TextBox)(frm, "txtQuantity").Text = "3"
                            Member(Of Button)(frm, "btnNonTrackableDespatch").PerformClick()
                            ' The product grid is a DataGrid, so row 1, the case, is made current
                            ' through CurrentRowIndex. DoEvents lets the form follow the row
                            ' change before the next quantity.
                            Member(Of DataGrid)(frm, "dgProduct").CurrentRowIndex = 1
                            Application.DoEvents()
                            Member(Of TextBox)(frm, "txtQuantity").Text = "1"
                            Member(Of Button)(frm, "btnNonTrackableDespatch").PerformClick()
                            ' Undo mode is chosen before the undo quantity is typed.
                            Member(Of RadioButton)(frm, "btnUndoDespatch").Checked = True
                            Member(Of TextBox)(frm, "txtUndoDespatchQuantity").Text = "3"
                            ' Three cases is more than the one case sent from location 1; the
                            ' three chargers sent do not count toward the case.
                            Member(Of Button)(frm, "btnNonTrackableUndoDespatch").PerformClick()
                        End Sub,
                        Sub(dsDespatch, lstMessages)
                            ' The case line keeps the one sent.
                            Assert.Equal(1, CInt(dsDespatch.Tables("tblDespatchDetail").Select("ProductID = 9")(0)("qtyDespatched")))
                            ' The refusal is the only box, with exactly this wording.
                            Assert.Equal({"Undo despatch quantity is greater than despatched quantity from this location."}, lstMessages.ToArray())
                        End Sub)
    End Sub

    ''' <summary>Despatch items: of 3 chargers despatched, 1 is undone before the despatch is saved; the line and the location's audit keep 2.</summary>
    <Fact>
    Public Sub DespatchItems_PartOfALineDespatchedIsUndoneBeforeItIsSaved()
        OnDespatchItems(Sub(frm)
                            ' Three chargers, product 7 on the first row, are despatched.
                            Member(Of TextBox)(frm, "txtQuantity").Text = "3"
                            Member(Of Button)(frm, "btnNonTrackableDespatch").PerformClick()
                            Member(Of RadioButton)(frm, "btnUndoDespatch").Checked = True
                            Member(Of TextBox)(frm, "txtUndoDespatchQuantity").Text = "1"
                            ' Undoing one leaves two on the line.
                            Member(Of Button)(frm, "btnNonTrackableUndoDespatch").PerformClick()
                        End Sub,
                        Sub(dsDespatch, lstMessages)
                            Assert.Equal(2, CInt(dsDespatch.Tables("tblDespatchDetail").Rows(0)("qtyDespatched")))
                            ' The first audit row must hold 2, the net of three despatched and one
                            ' undone.
                            Assert.Equal(2, CInt(dsDespatch.Tables("tblInventoryAudit").Rows(0)("Quantity")))
                            Assert.Empty(lstMessages)
                        End Sub)
    End Sub

End Class
