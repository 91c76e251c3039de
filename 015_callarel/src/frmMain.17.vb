' Opens the main form's tool windows from its buttons, one child form per click, under a partial
' declaration of the main form class. Most handlers first call FormLoaded with the child form's
' name and return early when it reports true, so a second copy is not opened. Otherwise they build
' the form, set SalestarOwner to this form and show it modeless. Many show a wait cursor that a
' Finally block puts back, and most report exceptions in a message box. The petty cash handler
' instead edits the shift data in mdsShift and sends it to a web service.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMain
    Inherits frmBase

    Private Sub btnDealerReturnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerReturnNew.Click
        Try
            ' The FormLoaded check comes before the form is built, so when it is true nothing is
            ' created and no properties are set.
            If FormLoaded("frmDealerReturnNew") Then Exit Sub

            Dim f As New frmDealerReturnNew
            ' SalestarOwner is set before Show, so the child form has its owner reference from the
            ' moment it appears.
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnStockMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockMove.Click
        Try
            ' Returns before ProductID and ProductName are set when the movement form is already
            ' open.
            If FormLoaded("frmProductMovement") Then Exit Sub
            Dim frm As New frmProductMovement
            frm.ProductID = 0
            frm.ProductName = ""
            frm.SalestarOwner = Me
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExportDespatchDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportDespatchDetails.Click
        Try
            If FormLoaded("frmDespatchDetailsExport") Then Exit Sub
            Dim f As New frmDespatchDetailsExport
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            ' Setting WindowState to Normal opens the window neither minimised nor maximised,
            ' whatever its designer setting.
            f.WindowState = FormWindowState.Normal
            f.Show()

        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnStockTakeRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockTakeRequest.Click
        Try
            ' The wait cursor is set before the FormLoaded check. Exit Sub inside the Try still
            ' runs the Finally block, so the cursor is reset even when the form is already open.
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmStockTakeRequest") Then Exit Sub
            Dim f As New frmStockTakeRequest
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnBlindStockTake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlindStockTake.Click
        Try
            ' Checked before the cursor changes or any form is built. While the session flag is
            ' set, the user is told to wait and the handler returns through Finally without
            ' opening anything.
            If cSession.bRefreshDataAfterSaleInProgress = True Then

                MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")

                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            ' Only reached when no sales data refresh is in progress, so the stock take form never
            ' opens during one.
            If FormLoaded("frmBlindStockTake") Then Exit Sub
            Dim f As New frmBlindStockTake
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnTrackItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackItems.Click
        Try
            If FormLoaded("frmTrackItems") Then Exit Sub
            Dim f As New frmTrackItems
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    Private Sub btnImportFulfilmenDespatchOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFulfilmenDespatchOrder.Click
        Try
            If FormLoaded("frmImportFulfilmentDespatchOrder") Then Exit Sub
            Dim f As New frmImportFulfilmentDespatchOrder
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBatchPOExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatchPOExport.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmBatchPOExport") Then Exit Sub
            ' UpdateAppConfig gets the clicked button only after the FormLoaded check passes, so
            ' it is skipped when the form is already open. It runs before the form is constructed.
            UpdateAppConfig(sender)
            Dim f As New frmBatchPOExport
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCustomerAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerAccount.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Any exception here is shown in a message. The cursor is reset in Finally.
            If FormLoaded("frmSettleStandedInvoice") Then Exit Sub
            Dim f As New frmSettleStandedInvoice
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnContra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContra.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmContra") Then Exit Sub
            ' As with the batch PO export, UpdateAppConfig runs only when a new contra form will
            ' actually be created.
            UpdateAppConfig(sender)
            Dim f As New frmContra
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Bound to two events, the button and the NaviBandManagement click, so both open the same
    ''' single manager window.
    ''' </summary>
    Private Sub btnManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManager.Click, NaviBandManagement.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmManager") Then Exit Sub
            Dim f As New frmManager
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFulFilSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFulFilSales.Click
        Try
            Cursor = Cursors.WaitCursor

            ' The same refresh-in-progress flag as the blind stock take. The cursor is already the
            ' wait cursor here, and the Finally block resets it after the early exit.
            If cSession.bRefreshDataAfterSaleInProgress = True Then

                MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")

                Exit Sub
            End If
            ' Blocks the fulfilment form while any of the listed sale forms is open, not only
            ' another fulfilment form. For example, with frmSaleB2B open the condition is true and
            ' nothing opens. Or, not OrElse, joins the tests, so FormLoaded is called for every
            ' name on each click.
            If FormLoaded("frmSale") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmRetailNew") Then Exit Sub
            ' UpdateAppConfig runs only after both the refresh check and the open sale forms check
            ' have passed.
            UpdateAppConfig(sender)
            Dim f As New frmFulfilmentSales

            f.SalestarOwner = Me
            ' Unlike its neighbours, this form is positioned with CenterParent, not CenterScreen.
            f.StartPosition = FormStartPosition.CenterParent

            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSaleReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleReprint.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmSaleReprint") Then Exit Sub

            Dim f As New frmSaleReprint

            f.SalestarOwner = Me

            f.Show()
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnPettyCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPettyCash.Click
        ' There is no outer Try in this handler. The FormLoaded check runs before the wait cursor
        ' is set, so an early return leaves the cursor untouched.
        If FormLoaded("frmPettyCash") Then Exit Sub

        Dim pettyCash As Double = 0
        Cursor = Cursors.WaitCursor

        ' The shift is updated only when tblLastShift has a row, and only row 0 is used. With no
        ' rows the handler falls through to the final cursor reset.
        If mdsShift.Tables("tblLastShift").Rows.Count > 0 Then
            ' IIf picks the session's ShiftID when it is positive and -1 otherwise, so a ShiftID
            ' of 0 is passed as -1. The pettyCash variable starts at 0 and is passed along with
            ' two zeros and False.
            frmPettyCash.ShowPettyCash(IIf(cSession.ShiftID > 0, cSession.ShiftID, -1), pettyCash, 0, 0, False)

            ' Whatever value pettyCash holds after the call is written into the first row's
            ' PettyCash column, before anything is sent to the service.
            mdsShift.Tables("tblLastShift").Rows(0)("PettyCash") = pettyCash

            If Not mdsShift Is Nothing Then
                Try
                    ''call web service
                    Dim dsRes As DataSet

                    ' The table is sent to ShiftOpenUpdate under the name tblShift and takes the
                    ' name tblLastShift again once the reply has been merged.
                    mdsShift.Tables("tblLastShift").TableName = "tblShift"
                    dsRes = Common.oWS.ShiftOpenUpdate(mdsShift, cSession.DealerCode)
                    ' The reply's tblLastShift is renamed so that Merge adds it as a separate
                    ' _tblLastShift table rather than matching a table of that name. If the reply
                    ' has no such table, this line throws and the catch shows the error.
                    dsRes.Tables("tblLastShift").TableName = "_tblLastShift"
                    ' Clearing the local rows first makes the merged reply replace the sent shift
                    ' rows rather than sit beside them.
                    mdsShift.Tables("tblShift").Clear()
                    mdsShift.Merge(dsRes)
                    mdsShift.Tables("tblShift").TableName = "tblLastShift"
                Catch ex As Exception
                    ' DefaultDesktopOnly shows this error on the active desktop rather than over
                    ' this form.
                    MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Finally
                    ' Runs on both success and failure. If the service call or merge threw while
                    ' the table was still named tblShift, the name is put back, so later lookups
                    ' of tblLastShift in this handler still find it.
                    If Not mdsShift.Tables.Contains("tblLastShift") AndAlso mdsShift.Tables.Contains("tblShift") Then
                        mdsShift.Tables("tblShift").TableName = "tblLastShift"
                    End If
                    Cursor = Cursors.Default
                End Try
            End If
        End If
        ' Resets the cursor on the path that skipped the update because tblLastShift had no rows.
        Cursor = Cursors.Default
    End Sub

    Private Sub btnSaleSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleSearch.Click
        Try
            If FormLoaded("frmSaleSearchForChannels") Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' The search form is constructed for SaleOrderChannel.All rather than a single
            ' channel.
            Dim f As New frmSaleSearchForChannels(SaleOrderChannel.All)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancelOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelOrders.Click
        Try
            ' This handler has no Finally and never changes the cursor. Its empty Catch hides any
            ' error from opening the cancel orders form.
            If FormLoaded("frmCancelOrders") Then Exit Sub
            Dim f As New frmCancelOrders
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch
        End Try
    End Sub

    Private Sub btnIISales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIISales.Click
        Try
            If FormLoaded("frmImportInternetSales") Then Exit Sub

            Dim f As New frmImportInternetSales
            f.SalestarOwner = Me
            f.Show()

        Catch wex As Exception
            ' Message.ToString adds nothing, since Message is already a string.
            MessageBox.Show(wex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnInvoiceSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmInvoiceSearch") Then Exit Sub
            Dim f As New frmInvoiceSearch
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()

        Catch
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnMarketingCampaigns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketingCampaigns.Click
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmCampaignSearchForSetup") Then Exit Sub
            Dim f As New frmCampaignSearchForSetup
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProcessCampaigns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessCampaigns.Click
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmProcessCampaign") Then Exit Sub
            Dim f As New frmProcessCampaign
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCampaignProspect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCampaignProspect.Click
        Try
            ' Uses the same FormLoaded name as the marketing campaigns button, so only one
            ' campaign setup window can be open at a time, whichever button opened it. The True
            ' constructor argument is what separates the prospect variant.
            If FormLoaded("frmCampaignSearchForSetup") Then Exit Sub
            Dim f As New frmCampaignSearchForSetup(True)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            ' The cursor was never set to wait in this handler. Resetting it here is harmless and
            ' keeps the pattern of the others.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnPreSalePipeLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreSalePipeLine.Click
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmPreSalesPipeline") Then Exit Sub
            Dim f As New frmPreSalesPipeline
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            ' Shown with only the message text, without the caption and error icon the other
            ' handlers use.
            MessageBox.Show(wex.Message)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProspectFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProspectFilter.Click
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmProspectFilterQuerySearch") Then Exit Sub
            Dim f As New frmProspectFilterQuerySearch
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnProspectMaintenancePlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProspectMaintenancePlan.Click
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmProspectMaintenancePlan") Then Exit Sub
            Dim f As New frmProspectMaintenancePlan
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCallPerformance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallPerformance.Click
        Try
            ' This handler has no cursor change and no Finally, unlike most of its neighbours.
            If FormLoaded("frmCallPerformance") Then Exit Sub
            Dim f As New frmCallPerformance
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cbtnLead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnLead.Click

        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmLeadSearch") Then Exit Sub
            Dim f As New frmLeadSearch
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()

        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCusReciveCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusReciveCall.Click

        Try
            Cursor = Cursors.WaitCursor

            ' There is no FormLoaded check here, so each click opens a new call window. The False
            ' first argument and the window title mark it as a received call, not a made one.
            Dim f As New frmCustomerCall(False, 0)

            f.SalestarOwner = Me
            f.Text = "customer receive call"
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()


        Catch wex As Exception

            MessageBox.Show(wex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnMakeCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeCall.Click
        Try
            Cursor = Cursors.WaitCursor

            ' Same form as the receive call button, built with True as the first argument and
            ' given its own title. Again there is no single-instance check.
            Dim f As New frmCustomerCall(True, 0)
            f.SalestarOwner = Me
            f.Text = "customer make call"
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this method runs only if other code attaches it to an event
    ''' or calls it directly. Its body follows the same open-once pattern as the others.
    ''' </summary>
    Private Sub btnImportLeads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Cursor = Cursors.WaitCursor

            If FormLoaded("frmImportLeadsFile") Then Exit Sub
            Dim f As New frmImportLeadsFile
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.WindowState = FormWindowState.Normal
            f.Show()
        Catch wex As Exception
            MessageBox.Show(wex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub


End Class
