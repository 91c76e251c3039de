' This partial form loads a dealer return receipt from the web service and shows it in header
' controls and an editable grid. It also lets the user complete the receipt, optionally printing a
' credit note once the printer setup is checked, finalise the GRN, and add delivery-cost lines.
' open fills the controls from the first tblSaleOrder row and binds the detail table, which sets
' bCompleted and the button states. btnFinalise_Click saves with the base-currency option forced
' on and then restores it. The handlers share dsDealerReturnReceive, NewMode, bIsLoading,
' drDeliveryCost and the total labels.
Option Compare Text


Imports System

Imports System.Windows

Imports System.Web.Services.Protocols
Imports System.Web.Mail
Imports System.Globalization.DateTimeStyles
Imports System.Globalization.DateTimeFormatInfo
Imports System.Web.HttpUtility

Imports System.Web
Imports System.EventArgs
Imports System.Web.UI

Imports System.Net.Sockets

Imports BelraTix
Imports Spire.Pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports calritro.cardtransaction
Imports Microsoft.Office.Interop.Word
Imports System.Drawing.Printing
Imports BarTender
Imports CrystalDecisions.Shared
Imports Calritro.View.Common

Imports System.Data
Imports System.Windows.Forms


Partial Public Class frmDealerReturnReceive
    Inherits callarel.frmBase

    Private Sub open()
        Try
            ' A reference of -1 or 0 leaves at once, so the controls keep whatever they already
            ' hold and bIsLoading is untouched.
            If DealerReturnReciveRef = -1 Or DealerReturnReciveRef = 0 Then Exit Sub

            ' The dataset is replaced wholesale from the service, keyed by this reference and the
            ' session's dealer code.
            dsDealerReturnReceive = oWS.DealerReturnReceiveOpenSelected(DealerReturnReciveRef, cSession.DealerCode)
            ' In open (not new) mode the grid's Quantity column is overwritten with the absolute
            ' received quantity, so a stored ReceivedQty of -2 shows as 2.
            If NewMode = False Then
                If dsDealerReturnReceive.Tables("tblSaleOrderDetail") IsNot Nothing Then
                    Dim dr As DataRow
                    For Each dr In dsDealerReturnReceive.Tables("tblSaleOrderDetail").Rows
                        dr("Quantity") = Math.Abs(dr("ReceivedQty"))
                    Next
                End If
            Else
            End If
            Dim tblSaleOrder As String = "tblSaleOrder"
            Dim tblSaleOrderDetail As String = "tblSaleOrderDetail"

            ' Failures while filling controls are caught here, which makes the grid read-only, and
            ' execution still falls through to SetReceivedProductQty and the print buttons below.
            Try
                If dsDealerReturnReceive IsNot Nothing Then
                    ' An empty first table leaves before bIsLoading is set, and also skips the
                    ' trailing quantity refresh and print-button enabling.
                    If dsDealerReturnReceive.Tables(0).Rows.Count < 1 Then Exit Sub
                End If

                ' bIsLoading stays True while controls are filled, and both catch blocks and the
                ' normal end clear it.
                bIsLoading = True
                lblGRAnumber.Text = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("Granumber").ToString()
                lblRONumber.Text = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("SaleOrderRef").ToString()

                ' getDealer receives the header row's dealer ID, exchange rate and sale date, and
                ' its result becomes the dealer label.
                lblDealer.Text = getDealer(CInt(dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("DealerID").ToString()), dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("ExchangeRate"), dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("SaleDate"))
                dtpAuthorizationIssued.Value = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("AuthorizationIssuedDate").ToString()
                dtpReceivedDate.Value = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("SaleDate").ToString()
                txtNote.Text = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("Note").ToString()

                DealerReturnRef = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("DealerReturnID")

                ' Status IDs 3 and 7 are both treated as completed, which locks saving, completing
                ' and reject buttons and sets bCompleted so SetControlStatus(False) runs after
                ' loading.
                If dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("DealerReturnReceiveStatusID").ToString() = "3" Or dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("DealerReturnReceiveStatusID").ToString() = "7" Then
                    btnSave.Enabled = False
                    lblStatus.Text = "Completed"
                    CreateGridColumnStyle(True, True)
                    btnComplete.Enabled = False
                    bCompleted = True
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False
                Else
                    ' Any other status leaves the record editable, but the reject and undo-reject
                    ' buttons stay disabled either way.
                    btnComplete.Enabled = True
                    btnSave.Enabled = True
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False
                    lblStatus.Text = "Incomplete"
                    CreateGridColumnStyle(True, False)
                    bCompleted = False
                End If
                ' A stored courier name is shown as free text in place of the combo; otherwise the
                ' combo selects CourierID, or 0 when that column is DBNull.
                If dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("CourierName").ToString().Trim() <> "" Then
                    txtCourier.Text = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("CourierName").ToString()
                    txtCourier.Visible = True
                    cmbCourier.Visible = False
                Else
                    txtCourier.Visible = False
                    cmbCourier.Visible = True
                    cmbCourier.SelectedValue = IIf(IsDBNull(dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("CourierID")), 0, dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("CourierID").ToString())
                End If
                cmbDespatchMethod.SelectedValue = dsDealerReturnReceive.Tables(tblSaleOrder).Rows(0)("DispatchMethodID").ToString()

                ' Binding to the DefaultView means grid edits write straight back into the
                ' dataset's detail rows.
                dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblSaleOrderDetail").DefaultView
                dgvDealerReturnReceive.ReadOnly = False
                InitiateOpenOrNew(False)
                mCommon.GridStylingSetEditableColor(dgvDealerReturnReceive)
                ' Foreign-currency conversion runs only when the currency group is shown.
                If grCurrency.Visible = True Then
                    ConvertTOForienCurrency()
                End If
            Catch ex As Exception
                dgvDealerReturnReceive.ReadOnly = True
                bIsLoading = False
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

            End Try


            ' This runs after the inner Try even if it failed, so received quantities are
            ' recalculated from whatever was bound.
            SetReceivedProductQty()
            If bCompleted = True Then SetControlStatus(False)

            btnPrint.Enabled = True
            btnPrintItemList.Enabled = True
            bIsLoading = False
        Catch ex As Exception
            bIsLoading = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    Private Sub btnFinalise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click

        ' bInvoiceAfterDespatch is only ever set True in this handler, when a site-channel row has
        ' bInvoiceAfterDespatch=1 and ChannelID=4.
        If (Not cSession.dsSiteChannels.Tables("tblSiteChannel") Is Nothing) Then
            Dim selectedRow As DataRow() = cSession.dsSiteChannels.Tables("tblSiteChannel").Select("bInvoiceAfterDespatch=1 and ChannelID=4")
            If selectedRow.Length > 0 Then
                bInvoiceAfterDespatch = True 'assign for deaaler type
            End If
        End If
        Dim iAns As Integer
        ' Answering No leaves the record and isComplete unchanged.
        iAns = mCommon.MsgBox("Once completed you cannot make changes to this record. " & vbNewLine & "Do you wish to proceed?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")

        Dim baseCurrancyApplied As Boolean
        baseCurrancyApplied = False
        If iAns = vbYes Then
            isComplete = True
            ' The credit-note prompt appears only when bInvoiceAfterDespatch is False; answering
            ' No, or skipping the prompt, goes to the plain save(False) branch.
            If bInvoiceAfterDespatch = False AndAlso mCommon.MsgBox("Do you want to print credit note ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                ' When checkPrinter returns False, neither save nor print runs in this branch,
                ' although isComplete is already True.
                If checkPrinter() Then
                    ' The save runs with the base-currency option selected, and the user's
                    ' previous choice is put back immediately afterwards.
                    If grCurrency.Visible = True Then
                        baseCurrancyApplied = rdoCurrecyBase.Checked
                        rdoCurrecyBase.Checked = True
                    End If
                    save(True)
                    If grCurrency.Visible = True Then rdoCurrecyBase.Checked = baseCurrancyApplied
                    PrintInvoiceDirect()
                End If
            Else
                If grCurrency.Visible = True Then
                    baseCurrancyApplied = rdoCurrecyBase.Checked
                    rdoCurrecyBase.Checked = True
                End If
                save(False)
                If grCurrency.Visible = True Then rdoCurrecyBase.Checked = baseCurrancyApplied
            End If
            ' mdsInvoice is cleared on every Yes path, whether or not anything was printed.
            mdsInvoice = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the printing target is already configured, or becomes configured in the
    ''' system settings dialog. Non-direct printing needs ReportPrinter and direct printing needs
    ''' ComPort.
    ''' </summary>
    Private Function checkPrinter() As Boolean
        Try
            ' Every Exit Try below leaves this False; only reaching the end of the Try yields
            ' True.
            checkPrinter = False
            Dim frmgds As frmSystem
            If Not cSession.bIsDirectPrinting Then
                If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim() = "" Then
                    If mCommon.MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                        frmgds = New frmSystem()
                        frmgds.SalestarOwner = Me
                        frmgds.StartPosition = FormStartPosition.CenterParent
                        frmgds.ShowDialog()
                        frmgds.Dispose()

                        ' The dialog may close without a printer being chosen, so an empty
                        ' ReportPrinter still counts as not ready.
                        If cSession.ReportPrinter.Trim() = "" Then Exit Try
                        checkPrinter = True
                    Else
                        Exit Try
                    End If
                End If
            Else
                If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim() = "" Then
                    If mCommon.MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                        Dim frm As New frmSystem()
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterParent
                        frm.ShowDialog()
                        frm.Dispose()
                        ' Direct printing may have been turned off in the dialog, in which case
                        ' ReportPrinter is checked instead of ComPort.
                        If cSession.bIsDirectPrinting = False AndAlso cSession.ReportPrinter.Trim() = "" Then
                            Exit Try
                        ElseIf cSession.ComPort.Trim() = "" Then
                            Exit Try
                        Else
                            checkPrinter = True
                        End If
                    Else
                        Exit Try
                    End If
                End If

            End If
            ' Reached when the setup was already present or the dialog completed it.
            checkPrinter = True
        Catch ex As Exception
            ' Any exception, for example a Nothing printer string after the dialog, reports not
            ' ready.
            checkPrinter = False
        End Try
    End Function
    Private Sub btnCancelGRN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelGRN.Click
        Dim iAns As Integer
        iAns = mCommon.MsgBox("Are you sure, you want to finalise this GRN?", MsgBoxStyle.YesNo)
        ' Only a Yes answer calls SetDealerReturnReceiveStatus, with status 2.
        If (iAns = vbYes) Then Call SetDealerReturnReceiveStatus(2)
    End Sub

    Private Sub pnlHeaderMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlHeaderMain.Paint

    End Sub

    Private Sub pnlFooterMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFooterMain.Paint

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click

    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged

    End Sub

    Private Sub lblEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmployee.Click

    End Sub
    Private Sub dgvDealerReturnReceive_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDealerReturnReceive.Sorted
        ' Editable-cell colouring is reapplied after each sort, as open and the delivery-cost
        ' handler also do after binding.
        mCommon.GridStylingSetEditableColor(dgvDealerReturnReceive)
    End Sub

    Private Sub btnProductdelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductdelivery.Click
        ' An empty grid has nothing to charge delivery against.
        If dgvDealerReturnReceive.RowCount < 1 Then
            Exit Sub
        End If
        ' A despatch method value of 0 blocks delivery costs.
        If cmbDespatchMethod.SelectedValue = 0 Then
            Call mCommon.MsgBox("The dispatch method selected does not allow  set delivery cost.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim tableName As String

        ' New mode works on tblDealerReturnDetail and open mode on tblSaleOrderDetail, and the
        ' grid is rebound to the same table below.
        If NewMode = True Then
            tableName = "tblDealerReturnDetail"
        Else
            tableName = "tblSaleOrderDetail"
        End If
        If Not dsDealerReturnReceive Is Nothing Then
            ' Only one delivery charge is allowed per return. Deleted rows are skipped because
            ' reading a field of a deleted DataRow throws.
            For Each dr As DataRow In dsDealerReturnReceive.Tables(tableName).Rows
                If Not dr.RowState = DataRowState.Deleted Then
                    If dr("isDeliveryCost") = 1 Then
                        Call mCommon.MsgBox("Delivery charge has already been specified.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If
            Next
            If dsDealerReturnReceive.Tables(tableName).Rows.Count > 0 Then
                Dim frm As New frmDelivaryProduct()
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                If grCurrency.Visible = True AndAlso rdoCurrecyCustomer.Checked = True Then
                    ' In customer-currency mode the dialog receives the customer's symbol and
                    ' exchange rate.
                    frm.IsFC(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate) = True
                End If

                frm.ShowDialog()
                frm.Dispose()
                ' drDeliveryCost is read after the dialog closes; Nothing or an empty array means
                ' nothing was chosen, and the grid colouring at the end is skipped too.
                If drDeliveryCost Is Nothing Then Exit Sub
                If dsDealerReturnReceive Is Nothing OrElse drDeliveryCost.Length <= 0 Then Exit Sub
                ' An empty clone with the same schema and table name collects the new lines so
                ' they can be merged back below.
                dtDeliveryCost = dsDealerReturnReceive.Tables(tableName).Clone()
                ' The first detail row supplies the status ID and DealerReturnID that each
                ' delivery line copies.
                Dim drMain As DataRow = dsDealerReturnReceive.Tables(tableName).Rows(0)
                If drDeliveryCost.Length > 0 Then

                    ' The label is cleared so it can accumulate the chosen prices from zero.
                    lblDelivaryCost.Text = ""
                    For Each dr As DataRow In drDeliveryCost
                        Dim drNew As DataRow
                        drNew = dtDeliveryCost.NewRow()
                        drNew("ProductID") = dr("ProductID")
                        drNew("OurProductCode") = dr("ProductCode")
                        drNew("SaleOrderDetailID") = -999

                        ' Open-mode detail rows have order-specific columns that new-mode rows do
                        ' not fill.
                        If NewMode = False Then
                            drNew("SaleOrderID") = dsDealerReturnReceive.Tables(tableName).Rows(0)("SaleOrderID")

                            drNew("ProductCode") = dr("ProductCode")
                            drNew("ExistingSaleOrderDetailID") = -999

                            drNew("ProductName") = dr("name")
                        End If
                        drNew("name") = dr("name")
                        drNew("isDeliveryCost") = 1
                        ' Delivery lines carry quantity -1 and isDeliveryCost 1, and the check
                        ' above uses that flag to refuse a second charge.
                        drNew("Quantity") = -1
                        ' Each new line takes its own price, while the label keeps the running total.
                        ' For prices 5 and 3, the lines get 5 and 3 and the label shows 8.
                        baseDiliveryCost = Val(lblDelivaryCost.Text) + Val(dr("SellingPrice"))
                        ' Val of the cleared label is 0, so the first price starts the running
                        ' total.
                        lblDelivaryCost.Text = Val(lblDelivaryCost.Text) + Val(dr("SellingPrice"))
                        drNew("CostPrice") = Val(dr("SellingPrice"))
                        drNew("SellingPrice") = Val(dr("SellingPrice"))
                        If grCurrency.Visible = True Then
                            drNew("BaseSellingPrice") = drNew("SellingPrice")
                        Else

                        End If
                        ' The dealer tax rate wins when it is available; otherwise the product's
                        ' TotalTax is used as a percentage. For example, price 10 at 15 gives
                        ' 1.50, and halves round away from zero, so 2.345 becomes 2.35.
                        If bDealerTaxAvaialble Then
                            drNew("TotalTax") = Math.Round((drNew("SellingPrice") * dDealerTaxRate) / 100, 2, System.MidpointRounding.AwayFromZero)
                        Else
                            drNew("TotalTax") = Math.Round((drNew("SellingPrice") * (dr("TotalTax"))) / 100, 2, System.MidpointRounding.AwayFromZero)
                        End If

                        drNew("DealerReturnDetailStatusID") = drMain("DealerReturnDetailStatusID")


                        drNew("RestockingFee") = 0
                        drNew("LocationID") = 0

                        drNew("isDelivaryProduct") = 1
                        drNew("DealerReturnDetailID") = -999
                        drNew("DealerReturnID") = drMain("DealerReturnID")
                        drNew("GRAQuantity") = 0
                        drNew("CurrentSaleOrderDetailID") = 0
                        drNew("bSelect") = 0
                        dtDeliveryCost.Rows.Add(drNew)

                        If NewMode = False Then
                            ' Open mode also copies each line into tblSaleOrderDetailMerge.
                            dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").ImportRow(drNew)
                        End If
                        If grCurrency.Visible = True AndAlso rdoCurrecyCustomer.Checked = True Then
                            ' The received value drops by the absolute cost plus the restocking
                            ' fee, which is 0 here. The currency symbol is stripped before
                            ' parsing. "#0.00" prints 0.5 as "0.50".
                            lblReceivedValue.Text = Strings.Format(Math.Round(CDec(CType(lblReceivedValue.Text.Replace(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, ""), Double) + CDec(-Math.Abs(drNew("CostPrice"))) + CDec(-Math.Abs(Val(drNew("RestockingFee") & "")))), 2), "#0.00")
                        Else
                            ' This is the same reduction in base mode, stripping the session
                            ' symbol instead. For example, a received value of 100.00 and a cost
                            ' of 8 give 92.00.
                            lblReceivedValue.Text = Strings.Format(Math.Round(CDec(CType(lblReceivedValue.Text.Replace(cSession.CurrencySymbol, ""), Double) + CDec(-Math.Abs(drNew("CostPrice"))) + CDec(-Math.Abs(Val(drNew("RestockingFee") & "")))), 2), "#0.00")
                        End If
                    Next
                End If


                ' An empty label counts as 0, and the total gets the session symbol even in
                ' customer-currency mode. A total of 8 becomes the symbol followed by 8.00.
                lblDelivaryCost.Text = cSession.CurrencySymbol & CDec(IIf(lblDelivaryCost.Text = "", 0, lblDelivaryCost.Text)).ToString("0.00")
                ' A leading minus is added unless one is already present, so the charge reads as a
                ' deduction.
                If Not lblDelivaryCost.Text.Contains("-") Then
                    lblDelivaryCost.Text = "-" & lblDelivaryCost.Text
                End If

                ' Merge matches tables by name, which the clone kept, so the new lines join the
                ' detail table the grid shows.
                dsDealerReturnReceive.Merge(dtDeliveryCost)


                If NewMode = True Then
                    dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
                Else
                    dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblSaleOrderDetail").DefaultView
                End If
                dgvDealerReturnReceive.Refresh()

                ' Clearing the selection makes the next click depend only on what the dialog
                ' supplies then.
                drDeliveryCost = Nothing

                ' Customer-currency figures are recomputed so they include the new lines.
                If grCurrency.Visible = True AndAlso rdoCurrecyCustomer.Checked = True Then
                    UpdateCurrencyDetails()
                End If
                SetReceivedProductQty()


            Else
                ' Reached when the detail table exists but has no rows.
                mCommon.MsgBox("Please select a dealer return, then apply delivery cost", MsgBoxStyle.Information, "salestar connect")


            End If
        End If
        ' Colouring is reapplied here, but the early Exit Sub paths above skip it.
        mCommon.GridStylingSetEditableColor(dgvDealerReturnReceive)
    End Sub
End Class
