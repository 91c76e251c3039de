' Opens the main window's child screens from its buttons, links and alert pictures, and redraws
' the dashboard indicators and refreshes the task panel. Most click handlers follow one sequence:
' show the wait cursor, stop if FormLoaded reports the target window as already open, and for
' several stock and sales screens also stop while cSession.bRefreshDataAfterSaleInProgress is
' True. They then create the form, set its CalritroOwner to this window, position it and open it
' without blocking through Show. The Finally block restores the default cursor on every exit,
' including the early Exit Sub paths inside Try. Other class members used here are mdsTasks,
' mdsKeyIndicatorDataAlters, oReportView, the web service oWS and the indicator flags, and Option
' Compare Text makes string comparisons written in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMain
    Inherits callarel.frmBase

    ''' <summary>
    ''' Lead rows are fetched from the web service before the review form is built, so the wait
    ''' cursor stays up for the whole service call. If that call or the constructor fails, the
    ''' exception text is shown in an error box and no window opens.
    ''' </summary>
    Private Sub btnSuspectedDuplicateView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuspectedDuplicateView.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            ' Exit Sub inside Try still runs the Finally block, so the cursor set just above is
            ' reset even on this early return.
            If Me.FormLoaded("frmSuspectedDuplicateReview") Then Exit Sub
            ' The leads the lead search marks as suspected duplicates.
            Dim frm As New frmSuspectedDuplicateReview(Common.oWS.SearchLeadForDisplaying("", "", "", "", "", "", "", "", "", "", 1, 0, "", "", "", 0, "", cSession.DealerCode, 0, 0, 1).Tables(0))
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnViewTasks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewTasks.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.FormLoaded("frmTasks") Then Exit Sub


            ' Opens the task list without setting FromMainAlert. The More link further down sets
            ' that flag and also requires task data to be loaded first.
            Dim frm As New frmTasks
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        Try


            Me.Cursor = Cursors.WaitCursor
            If Me.FormLoaded("frmPurchaseOrder") Then Exit Sub

            Dim frm As New frmPurchaseOrder
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            ' No WindowState is set here, so the form keeps its own initial state.
            frm.Show()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGeneratePO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGeneratePO.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.FormLoaded("frmGlobalPurchaseOrder") Then Exit Sub

            Dim frm As New frmGlobalPurchaseOrder

            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReceive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' While data is being refreshed after a sale, this screen is refused with an
            ' information message. The check comes before the open-window test, so the message
            ' appears even when the screen is already open.
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' If either frmGRN or frmGRNInternal is reported loaded, no new frmGRN is created.
            If Me.FormLoaded("frmGRN") Then Exit Sub
            If Me.FormLoaded("frmGRNInternal") Then Exit Sub
            Dim frm As New frmGRN(False)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSupplierReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplierReturn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If Me.FormLoaded("frmSupplierReturnNote") Then Exit Sub

            ' UpdateAppConfig receives the clicked button and runs only after both guards pass,
            ' that is, only when a new window is about to be created.
            mCommon.UpdateAppConfig(sender)

            Dim frm As New frmSupplierReturnNote(False)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSupplierDespatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplierDespatch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If Me.FormLoaded("frmSupplierDespatch") Then Exit Sub

            Dim frm As New frmSupplierDespatch
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDespatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDespatch.Click
        Try
            ' Here the open-window test comes before the wait cursor and the refresh check. An
            ' already open despatch window therefore returns at once, and the refresh message
            ' appears only when a new window would otherwise be created.
            If Me.FormLoaded("frmDespatchN") Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim frm As New frmDespatchN
            frm.CalritroOwner = Me
            ' No StartPosition is assigned, so the form's own StartPosition value decides where it
            ' appears.
            frm.Show()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnConsumerReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsumerReturn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If FormLoaded("frmConsumerReturn") Then Exit Sub

            ' An open channel sale-return window takes precedence: it is restored to normal size
            ' and brought to the front instead of opening a consumer return. Application.OpenForms
            ' indexed by a name returns Nothing when no open form has that Name.
            If Application.OpenForms.Count > 0 AndAlso Not IsNothing(Application.OpenForms("frmSaleReturnForChannel")) Then
                Application.OpenForms("frmSaleReturnForChannel").WindowState = FormWindowState.Normal
                Application.OpenForms("frmSaleReturnForChannel").BringToFront()
            Else
                ' The default-location check runs only on the path that creates a new window, not
                ' when the channel window is reused.
                If Not (IsDefaultLocationExist()) Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If

                ' Any open sales window blocks a consumer return, which then exits without a
                ' message. Or evaluates every FormLoaded call even after one returns True, unlike
                ' OrElse.
                If FormLoaded("frmSale") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSaleFulfillment") Or FormLoaded("frmSaleInternet") Then Exit Sub
                ' When isTabbedMain is non-zero, the same eight sales screen names are also tested
                ' through FormLoadedInTabbed.
                If cSession.isTabbedMain <> 0 Then
                    If FormLoadedInTabbed("frmSale") Or FormLoadedInTabbed("frmSaleExternalCallCentre") Or FormLoadedInTabbed("frmSaleCallCentre") Or FormLoadedInTabbed("frmSaleB2B") Or FormLoadedInTabbed("frmSaleBase") Or FormLoadedInTabbed("frmFulfilmentSales") Or FormLoadedInTabbed("frmSaleFulfillment") Or FormLoadedInTabbed("frmSaleInternet") Then Exit Sub
                End If


                ' This point is reached only when no channel return window is open, a default
                ' location exists and none of the sales screens is reported loaded.
                Dim frm As New frmConsumerReturn
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
            End If


        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same search as typing; TextChanged already reruns it on every text change, so the
    ''' button repeats the search for the current text.
    ''' </summary>
    Private Sub btnSearchControls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchControls.Click
        Call SearchControls()
    End Sub

    Private Sub txtSearchControls_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchControls.TextChanged
        Call SearchControls()
    End Sub

	Private Sub btnDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealer.Click
		Try
			Me.Cursor = Cursors.WaitCursor

			If Me.FormLoaded("frmDealerSearch") Then Exit Sub
			Dim frm As New frmDealerSearch
			frm.CalritroOwner = Me
			frm.StartPosition = FormStartPosition.CenterScreen
			frm.Show()

		Catch ex As Exception
			MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub btnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
		Try
			Me.Cursor = Cursors.WaitCursor

            ' Both customer buttons open frmCustomerSearchSimple, so this check also passes the
            ' translated title that tells the personal and corporate windows apart.
            If Me.FormLoaded("frmCustomerSearchSimple", mCommon.TranslateText("personal customer search", "")) Then Exit Sub
            Dim b As Boolean = True
            If TypeOf CalritroOwner Is frmSettleStandedInvoice Then
                b = False
            End If
            ' The second argument is 1 here and 2 for the corporate search. The first is False
            ' only when this form's own CalritroOwner is a frmSettleStandedInvoice.
            Dim frm As New frmCustomerSearchSimple(b, 1)
            ' The same translated text is used for this title and for the FormLoaded check above,
            ' so the two must be changed together.
            frm.Text = mCommon.TranslateText("personal customer search", "")
            frm.CalritroOwner = Me
            frm.Show()

		Catch ex As Exception
			MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

    Private Sub btnCustomerCorporate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerCorporate.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' This follows the personal search with mode 2 and the corporate title. CalritroOwner
            ' is assigned before the title here, which is harmless because the window is not shown
            ' until the last line.
            If Me.FormLoaded("frmCustomerSearchSimple", mCommon.TranslateText("corporate customer search", "")) Then Exit Sub
            Dim b As Boolean = True
            If TypeOf CalritroOwner Is frmSettleStandedInvoice Then
                b = False
            End If
            Dim frm As New frmCustomerSearchSimple(b, 2)
            frm.CalritroOwner = Me
            frm.Text = mCommon.TranslateText("corporate customer search", "")
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDealerConnectionManually_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerConnectionManually.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' Manual registration and connection return each check for both windows, so while
            ' either one is reported open, neither handler creates a new window.
            If Me.FormLoaded("frmDealerConnectionRegistrationManually") Or Me.FormLoaded("frmDealerConnectionReturn") Then Exit Sub
            ' A default location is required for manual registration only; the connection return
            ' handler below has no such check.
            If Not (IsDefaultLocationExist()) Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            Dim frm As New frmDealerConnectionRegistrationManually
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnConnectionReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionReturn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If Me.FormLoaded("frmDealerConnectionRegistrationManually") Or Me.FormLoaded("frmDealerConnectionReturn") Then Exit Sub
            Dim frm As New frmDealerConnectionReturn
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnAddRemoveComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRemoveComponents.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' Component changes are refused without a message while any connection, sales, deals
            ' or retail window in this list is reported open. Or evaluates all eleven FormLoaded
            ' calls.
            If Me.FormLoaded("frmAddRemoveConnectionComponent") Or Me.FormLoaded("frmDealerConnectionRegistrationManually") Or Me.FormLoaded("frmDealerConnectionReturn") Or Me.FormLoaded("frmSale") Or Me.FormLoaded("frmSaleExternalCallCentre") Or Me.FormLoaded("frmSaleCallCentre") Or Me.FormLoaded("frmSaleB2B") Or Me.FormLoaded("frmDealsandMatrix") Or Me.FormLoaded("frmSaleBase") Or Me.FormLoaded("frmFulfilmentSales") Or Me.FormLoaded("frmRetailNew") Then Exit Sub

            Dim frm As New frmAddRemoveConnectionComponent
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnConnectionView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.FormLoaded("frmConnectionViewSearch") Then Exit Sub


            Dim frm As New frmConnectionViewSearch
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub pnlKeyIndicatorsContainer_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlKeyIndicatorsContainer.Resize
        Try
            ' Nothing is redrawn until blKeyIndicatorsLoaded is True, so resize events that arrive
            ' before the indicator data is loaded do nothing. bShowConnectionTargetes then picks
            ' which of the two indicator sets is redrawn at the new panel size.
            If blKeyIndicatorsLoaded Then
                If bShowConnectionTargetes = True Then
                    DrawConnectionIndicators()
                Else
                    DrawIndicators()
                End If
            End If

        Catch ex As Exception
            ' Drawing errors appear as an information box, not in the error style the click
            ' handlers use.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub

    Private Sub lnkTask_More_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask_More.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.FormLoaded("frmTasks") Then Exit Sub

            ' If no task data has been loaded yet, the link does nothing and shows no message.
            If mdsTasks Is Nothing Then Exit Sub

            ' Rows.Count is an Integer used as the condition: any non-zero count, for example 3,
            ' converts to True and opens the list, while 0 shows the no-tasks message. Tables(0)
            ' must exist, or the exception text appears in the error box.
            If mdsTasks.Tables(0).Rows.Count Then
                Dim frm As New frmTasks()
                frm.CalritroOwner = Me
                ' FromMainAlert is set only on this path; btnViewTasks opens the same form without
                ' it.
                frm.FromMainAlert = True
                frm.Show()
            Else
                mCommon.MsgBox("There are no tasks.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnTaskNewRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskNewRefresh.Click
        Try


            ' Starts the message worker. If it is still busy from an earlier run, BackgroundWorker
            ' throws InvalidOperationException, which is caught here without a message, so a quick
            ' second click has no effect.
            Me.bgwMessageNew.RunWorkerAsync()


            ' The refresh button is made visible whenever flpTasks is visible.
            If Me.flpTasks.Visible Then btnTaskNewRefresh.Visible = True
        Catch ex As Exception

        Finally

        End Try
    End Sub

    Private Sub pctPendingCalls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctPendingCalls.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.FormLoaded("frmProcessCampaign") Then Exit Sub

            ' Every value comes from the first row of tblPendingCallsNotification in
            ' mdsKeyIndicatorDataAlters. If that table is missing or empty, the lookup throws, the
            ' catch shows the bare exception text and no window opens. ToString turns a DBNull
            ' Notes value into an empty string.
            Dim vNote As String = CStr(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("Notes").ToString)

            ' Create an instance of the campaign form
            Dim frm As New frmProcessCampaign

            ' Apply the properties
            frm.CampaignID = CInt(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CampaignID"))
            ' CampaignID above goes through CInt and throws on DBNull, while these text fields
            ' fall back to an empty string through ToString.
            frm.CampaignName = CStr(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("Name").ToString)
            frm.CampaignGroup = CStr(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CampaignGroup").ToString)
            frm.CampaignCode = CStr(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CampaignCode").ToString)
            frm.CampaignNote = vNote
            frm.LoadProspectInitially = True
            frm.ProcessPendingCall = True

            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub pctUnAllocated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctUnAllocated.Click
        Try


            Me.Cursor = Cursors.WaitCursor


            ' The report data is fetched synchronously under the wait cursor. Only
            ' cSession.DealerCode depends on the session; every other argument is a literal.
            Dim dts As DataSet = oWS.ContractRenewalProgressReport(0, 0, False, 30, CDate("1/1/1800"), CDate("1/1/1800"), True, True, True, cSession.DealerCode)
            ' A report is produced only when the first table exists and has at least one row;
            ' otherwise the click ends without a message.
            If dts.Tables.Count > 0 Then
                If dts.Tables(0).Rows.Count > 0 Then
                    ' Any viewer left in oReportView by an earlier click is disposed before
                    ' PrintInvoice receives the field.
                    If oReportView IsNot Nothing Then oReportView.Dispose()
                    PrintInvoice(dts, oReportView)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub pctStockTake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctStockTake.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.FormLoaded("frmBlindStockTakeSearch") Then Exit Sub

            Dim frm As New frmBlindStockTakeSearch
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            ' IsAlert is set because this search is opened from the stock-take alert picture.
            frm.IsAlert = True
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsers.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.FormLoaded("frmUserSearch") Then Exit Sub

            Dim frm As New frmUserSearch
            frm.CalritroOwner = Me
            ' Uses CenterParent, as the employee category handler below does, where most other
            ' handlers use CenterScreen.
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnEmployeeCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeCategory.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.FormLoaded("frmEmployeeCategory") Then Exit Sub
            ' As with supplier returns, UpdateAppConfig receives the clicked button and runs only
            ' when a new window will be opened.
            mCommon.UpdateAppConfig(sender)

            Dim frm As New frmEmployeeCategory
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


End Class
