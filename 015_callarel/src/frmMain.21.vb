' Drives the main window: its buttons open child forms, its load, resize and close events lay out
' and tear down the window, and its navigation bars, dashboard grids and tray balloon show alerts,
' tasks, messages and connection figures. Most open handlers follow one pattern: a wait cursor,
' then a guard that exits when the named form is already loaded or sales data is still being
' refreshed (cSession.bRefreshDataAfterSaleInProgress), then a new form owned by this window
' through CalritroOwner. The sale buttons instead exit while any form from a shared list of sale
' form names is open, so only one sale flow runs at a time. Notification flags and
' intJobsCompleted, set elsewhere, decide what the balloon says and when band buttons stop
' blinking.
Imports Guifreaks.NavigationBar
Imports Calritro.View.Utility
Imports Calritro.View.StockControl
Imports System.Deployment.Application
Imports System.ServiceProcess
Imports Calritro.View.Common
Imports Calritro.View.Sale
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports Calritro.View.Customer
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission
Imports Calritro.View.Presenter

Partial Public Class frmMain
    Inherits frmBase

    ''' <summary>
    ''' Opens the activity type form once; a second click while it is loaded does nothing.
    ''' UpdateAppConfig receives the clicked button before the form is built, as in the contact
    ''' category handler.
    ''' </summary>
    Private Sub btnActivityType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivityType.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmActivityType") Then Exit Sub
            UpdateAppConfig(sender)
            Dim f As New frmActivityType
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterParent
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every path, including the early Exit Sub, so the wait cursor set
            ' above is always restored.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCustomizableInvoiceTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomizableInvoiceTemplate.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Same single-instance pattern as the activity type handler, but without the
            ' UpdateAppConfig call and centred on the screen rather than on this window.
            If FormLoaded("frmCustomizableReportTemplateSearch") Then Exit Sub
            Dim f As New Calritro.View.Utility.frmCustomizableReportTemplateSearch
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHandsetTariffRestriction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHandsetTariffRestriction.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmHansetTariffRestriction") Then Exit Sub
            Dim f As New Calritro.View.Stock.frmHansetTariffRestriction
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnBoxLabelPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoxLabelPrint.Click
        Dim f As frmLabelPrinting
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmLabelPrinting") Then Exit Sub
            f = New frmLabelPrinting
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnScreenConfiguration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScreenConfiguration.Click
        Dim f As frmScreenConfiguration
        Try
            Cursor = Cursors.WaitCursor
            ' While sales data is being refreshed, the request is refused with an information
            ' message rather than queued, and the user has to click again later.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gcAPPLICATON_NAME)
                Exit Sub
            End If
            If FormLoaded("frmScreenConfiguration") Then Exit Sub
            f = New frmScreenConfiguration
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterParent
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnContactCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContactCategory.Click
        Dim f As frmContactCategory
        Try
            Cursor = Cursors.WaitCursor
            ' The refresh check comes first, then the single-instance check, then UpdateAppConfig,
            ' so the config update is only reached when neither guard exits. Errors go through
            ' mCommon.MsgBox as an exclamation instead of MessageBox.Show.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gcAPPLICATON_NAME)
                Exit Sub
            End If
            If FormLoaded("frmContactCategory") Then Exit Sub
            UpdateAppConfig(sender)
            f = New frmContactCategory
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.Show()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, gcAPPLICATON_NAME)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnImportExportTemplates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportExportTemplates.Click
        Try
            Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gcAPPLICATON_NAME)
                Exit Sub
            End If
            If FormLoaded("frmImportExportTemplates") Then Exit Sub
            Dim f As New Calritro.View.Utility.frmImportExportTemplates
            f.CalritroOwner = Me
            ' This form is started through LoadForm(False, 1) instead of Show, so how and where it
            ' appears is left to that method; no StartPosition is set here.
            f.LoadForm(False, 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub frmMain2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Deletes the per-user scratch folder under the system temp path, named by the
            ' logged-in employee ID, together with all its contents. Any failure, such as a locked
            ' file, is ignored so the rest of the close still runs.
            If IO.Directory.Exists(System.IO.Path.Combine(System.IO.Path.GetTempPath, cSession.LogedInEmployeeID)) Then
                IO.Directory.Delete(System.IO.Path.Combine(System.IO.Path.GetTempPath, cSession.LogedInEmployeeID), True)
            End If
        Catch ex As Exception
        End Try
        ' NotifyAlerts, which shows the balloon tips, is disposed before ExitThread ends this
        ' thread's message loop and closes its windows.
        Me.NotifyAlerts.Dispose()
        Application.ExitThread()
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl+O is detected across two KeyDown events. The first event with Ctrl held only sets
        ' ctrlPressed. The next event opens the till if its key is O. Holding Ctrl and pressing O
        ' gives Control = True on both events, and the second skips this branch because
        ' ctrlPressed is already set.
        If e.Control And Not ctrlPressed Then
            ctrlPressed = True
            Exit Sub
        End If
        If e.KeyCode = Keys.O And ctrlPressed Then
            btnOpenTill_Click(Me, New System.EventArgs)
        End If
        ' Any other key, and the O press itself, clears the flag. Holding Ctrl and pressing O
        ' twice therefore opens the till only once: the second O only sets the flag again.
        ctrlPressed = False
    End Sub

    Private Sub frmMain2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '-- Hide panel
            sbMain.Visible = False

            ' The steps run in order: status bar hidden, back colour set, navigation bar texts
            ' translated, menu settings loaded, then LoadMain. An exception skips the remaining
            ' steps, but Finally still makes the window visible.
            Me.BackColor = System.Drawing.Color.FromArgb(53, 152, 254)
            TranslateNaviBars(Me)
            LoadMenuSettings()
            LoadMain()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calritro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Visible = True
        End Try
    End Sub

    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Me Is Nothing Then Exit Sub
        ' The balloon is repeated whenever the window moves while it is not minimised, so moving
        ' the window shows pending notifications again.
        If (Me.WindowState = FormWindowState.Maximized Or Me.WindowState = FormWindowState.Normal) Then
            ShowNotificationAlerts()
        End If
    End Sub

    Private Sub ShowNotificationAlerts()
        ' The background loads call this too; under Mono the balloon is a form of the thread that
        ' shows it, so it is shown on the window's own thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf ShowNotificationAlerts))
            Exit Sub
        End If
        ' The text is built from the three flags in a fixed order (alerts, tasks, then messages),
        ' with vbCr between lines. For example, with only tasks and messages set, the balloon
        ' reads the tasks line, a carriage return, then the messages line. With no flag set,
        ' nothing is shown.
        If bMessagesAvailable OrElse bTasksAvailable OrElse bAlertsAvailable Then
            Dim Title As String = TranslateText("New Notifications")
            Dim textAlerts As String = TranslateText("You have alerts to be viewed")
            Dim textTasks As String = TranslateText("You have new tasks for today")
            Dim textMessage As String = TranslateText("You have new messages to be viewed")
            Dim text As String = String.Empty
            If (bAlertsAvailable) Then
                text = textAlerts
            End If
            If (bTasksAvailable) Then
                If (Not String.IsNullOrEmpty(text)) Then
                    text &= vbCr
                End If
                text &= textTasks
            End If
            If (bMessagesAvailable) Then
                If (Not String.IsNullOrEmpty(text)) Then
                    text &= vbCr
                End If
                text &= textMessage
            End If
            If (Not String.IsNullOrEmpty(text)) Then
                ' The balloon asks for a 3000 ms display under the translated title. The text can
                ' only be empty here if every translated line it uses is empty.
                NotifyAlerts.ShowBalloonTip(3000, Title, text, ToolTipIcon.Info)
            End If
        End If
    End Sub

    Private Sub frmMain2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Panel geometry follows the form size with fixed margins. For a 1024 by 768 form, pnlMain
        ' becomes 1004 wide and 618 high, 3 pixels from the left edge.
        pnlMain.Left = 3
        pnlMain.Width = Me.Width - 20
        pnlMain.Height = Me.Height - 150
    End Sub

    Private Sub NaviBarRight_ActiveBandChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaviBarRight.ActiveBandChanged
        ' Any exception while toggling is swallowed, so a band switch never raises a message box.
        Try
            ' bAlertHide records that the alerts panel was hidden by switching away from the
            ' alerts band. The panel is only shown again when the user returns to that band after
            ' such a hide, and only once bAlertLoaded is set.
            If NaviBarRight.ActiveBand.Name.Equals(NaviBandAlerts.Name) AndAlso bAlertLoaded AndAlso bAlertHide Then
                pnlAlerts.Visible = True
                bAlertHide = False
            ElseIf (Not NaviBarRight.ActiveBand.Name.Equals(NaviBandAlerts.Name) AndAlso pnlAlerts.Visible) Then
                bAlertHide = True
                pnlAlerts.Visible = False
            End If

            ' if all 4 data loaded or error in loading already stop blinking
            If intJobsCompleted >= 4 Then
                ' Only the button of the band that is now active stops blinking. The others keep
                ' blinking until their band is selected after the jobs have finished.
                If NaviBarRight.ActiveBand.Name.Equals(NaviBandAlerts.Name) Then
                    NaviBandAlerts.Button.Blink = False
                End If
                If NaviBarRight.ActiveBand.Name.Equals(NaviBandTasks.Name) Then
                    NaviBandTasks.Button.Blink = False
                End If
                If NaviBarRight.ActiveBand.Name.Equals(NaviBandMessages.Name) Then
                    NaviBandMessages.Button.Blink = False
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub NaviBarRight_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NaviBarRight.SizeChanged
        ' Keeps pnlRight exactly as wide as the right bar, then recomputes the middle widths that
        ' depend on both side bars.
        pnlRight.Width = NaviBarRight.Width
        NaviBandCollapseHandler()
    End Sub

    Private Sub NaviBarButtonLeft_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NaviBarButtonLeft.SizeChanged
        NaviBandCollapseHandler()
    End Sub

    ''' <summary>
    ''' Middle widths are the form width minus both side bars, less 24 for the container and 60 for
    ''' each key indicator panel. For example, a 1280-wide form with a 200-wide left bar and a
    ''' 250-wide right bar gives 806 and 770. Indicators are only redrawn once loaded, using the
    ''' connection view when bShowConnectionTargetes is set. Returns False on any exception; the
    ''' size handlers here ignore the result.
    ''' </summary>
    Private Function NaviBandCollapseHandler() As Boolean
        Try
            '--middle
            pnlMiddleContainer.Width = Me.Width - NaviBarButtonLeft.Width - NaviBarRight.Width - 24
            pnlKeyIndicatorsLevel1.Width = Me.Width - NaviBarButtonLeft.Width - NaviBarRight.Width - 60
            pnlKeyIndicatorsLevel2.Width = Me.Width - NaviBarButtonLeft.Width - NaviBarRight.Width - 60
            pnlKeyIndicatorsLevel3.Width = Me.Width - NaviBarButtonLeft.Width - NaviBarRight.Width - 60
            pnlKeyIndicatorsLevel4.Width = Me.Width - NaviBarButtonLeft.Width - NaviBarRight.Width - 60

            If blKeyIndicatorsLoaded Then
                If bShowConnectionTargetes Then
                    DrawConnectionIndicators()
                Else
                    DrawIndicators()
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnRetailDeal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRetailDeal.Click
        Try
            ' Exits silently, with no message, while any sale-related form in this list is open.
            ' The list includes frmSaleTariffHandsetMatrix itself, so a second matrix screen is
            ' not opened from here.
            If IsOpened("frmSale") Or _
               IsOpened("frmRetailNew") Or IsOpened("frmInheritedUpgradeEligibility") Or IsOpened("frmNetworkSelection") _
                Or IsOpened("frmSaleTariffHandsetMatrix") Or IsOpened("frmSaleDistribution") Or IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulfillment") Or IsOpened("frmSaleInternet") Then Exit Sub
            '-- Load Deal and Matrix Screen
            Dim frmDealsandMatrixInstance As New frmSaleTariffHandsetMatrix(0, False)
            frmDealsandMatrixInstance.CalritroOwner = Me
            frmDealsandMatrixInstance.StartPosition = FormStartPosition.CenterParent
            frmDealsandMatrixInstance.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRetailUpgradeEligibility_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRetailUpgradeEligibility.Click
        Try
            If IsOpened("frmSale") Or _
               IsOpened("frmRetailNew") Or _
               IsOpened("frmSaleTariffHandsetMatrix") Or _
               IsOpened("frmNetworkSelection") Or _
               IsOpened("frmInheritedUpgradeEligibility") Or _
               IsOpened("frmSaleDistribution") Or IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulfillment") Or IsOpened("frmSaleInternet") Then Exit Sub
            ' A modal eligibility dialog is shown first, and only OK continues. The Cancel branch
            ' and each Exit Sub branch dispose it explicitly, because a form shown with ShowDialog
            ' is not disposed when it closes.
            Dim frmInheritedUpgradeEligibilityInstance As New frmInheritedUpgradeEligibility
            frmInheritedUpgradeEligibilityInstance.frmMainName = Me.Name
            If frmInheritedUpgradeEligibilityInstance.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim frmTariffUpgradeEligibilityInstance As frmBase
                Cursor = Cursors.WaitCursor
                ' After OK, the refresh and open-form conditions are checked again before a sale
                ' form is created. This second list leaves out the matrix, network selection and
                ' eligibility form names.
                If cSession.bRefreshDataAfterSaleInProgress Then
                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gcAPPLICATON_NAME)
                    frmInheritedUpgradeEligibilityInstance.Dispose()
                    Exit Sub
                End If
                If _
                    IsOpened("frmSale") Or IsOpened("frmRetailNew") Or _
                    IsOpened("frmSaleDistribution") Or IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulfillment") Or IsOpened("frmSaleInternet") _
                    Then
                    frmInheritedUpgradeEligibilityInstance.Dispose()
                    Exit Sub
                End If
                '-- Select which screen should be loaded
                Dim sRet As mCommon.SaleScreenRight = mCommon.SaleScreenRight.Retail
                ' A default location must exist before a sale screen opens. Otherwise the resource
                ' message frmSale_DefaultLocationValidate is shown and nothing opens.
                If Not IsDefaultLocationExist() Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, Common.gcAPPLICATON_NAME)
                    frmInheritedUpgradeEligibilityInstance.Dispose()
                    Exit Sub
                End If

                Dim blOldScreen As Boolean = False
                ' mCommon.UseOldRetailScreen picks frmSale or frmRetailNew. Both receive the
                ' customer and connections chosen in the dialog, and these are read before the
                ' dialog is disposed in the next step.
                blOldScreen = mCommon.UseOldRetailScreen()
                If blOldScreen Then
                    frmTariffUpgradeEligibilityInstance = New frmSale(frmInheritedUpgradeEligibilityInstance.SaleCustomer, frmInheritedUpgradeEligibilityInstance.ConnectionsTobeMade)
                Else
                    frmTariffUpgradeEligibilityInstance = New frmRetailNew(frmInheritedUpgradeEligibilityInstance.SaleCustomer, frmInheritedUpgradeEligibilityInstance.ConnectionsTobeMade)
                End If
                frmInheritedUpgradeEligibilityInstance.Dispose()
                frmTariffUpgradeEligibilityInstance.CalritroOwner = Me
                frmTariffUpgradeEligibilityInstance.StartPosition = FormStartPosition.CenterScreen
                frmTariffUpgradeEligibilityInstance.Show()
                Cursor = Cursors.Default
            Else
                frmInheritedUpgradeEligibilityInstance.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnConnectionSale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionSale.Click
        Dim OldScreen As Boolean  'Used to switch betweeen old and new  screen
        Dim ConnectionSaleForm As frmBase
        Try
            OldScreen = False
            OldScreen = mCommon.UseOldRetailScreen
            If OldScreen Then

                ' With the old screen, frmSale opens modally with fixed constructor arguments. It
                ' is closed and disposed here once ShowDialog returns, so this handler waits until
                ' that sale ends.
                If IsOpened("frmSale") Or _
                 IsOpened("frmRetailNew") Or _
                 IsOpened("frmSaleTariffHandsetMatrix") Or _
                 IsOpened("frmInheritedUpgradeEligibility") Or _
                 IsOpened("frmNetworkSelection") Or _
                 IsOpened("frmSaleDistribution") Or IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulfillment") Or IsOpened("frmSaleInternet") Then Exit Sub
                ConnectionSaleForm = New frmSale(1, True, 0, 0D, 0D, 0D, 0D, Nothing, 0D, 0D, Nothing)
                ConnectionSaleForm.ShowDialog()
                ConnectionSaleForm.Close()
                ConnectionSaleForm.Dispose()

            Else

                ' This list holds the same form names as the old-screen list, in a different
                ' order.
                If IsOpened("frmSale") Or _
                  IsOpened("frmRetailNew") Or _
               IsOpened("frmSaleTariffHandsetMatrix") Or _
               IsOpened("frmInheritedUpgradeEligibility") Or _
               IsOpened("frmSaleDistribution") Or _
               IsOpened("frmNetworkSelection") Or _
               IsOpened("frmSaleExternalCallCentre") Or IsOpened("frmSaleCallCentre") Or IsOpened("frmSaleB2B") Or IsOpened("frmDealsandMatrix") Or IsOpened("frmSaleBase") Or IsOpened("frmFulfilmentSales") Or IsOpened("frmSaleFulfillment") Or IsOpened("frmSaleInternet") Then Exit Sub
                ' With the new screen, the flow starts at the modeless network selection form
                ' instead, and this handler returns at once.
                Dim frmNetworkSelectionInstance As New frmNetworkSelection
                frmNetworkSelectionInstance.CalritroOwner = Me
                frmNetworkSelectionInstance.Show()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gcAPPLICATON_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgvEmployee_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvEmployee.CellPainting
        ' Applies to header cells only (row -1, real columns). The background is painted over the
        ' whole cell, but the content only in the lower half, which leaves the upper half for the
        ' group captions drawn in dgvEmployee_Paint. For a 40-pixel header, the text sits between
        ' 20 and 40 pixels down.
        If e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then
            ' Paint the background of the cell.
            e.PaintBackground(e.CellBounds, False)

            Dim r2 As Rectangle = e.CellBounds
            r2.Y += e.CellBounds.Height / 2
            ' Dividing with / yields a Double that is rounded back to Integer. For example, a
            ' 41-pixel header gives a height of 20, since 20.5 rounds to even.
            r2.Height = e.CellBounds.Height / 2
            e.PaintContent(r2)
            e.Handled = True
        End If
    End Sub
    Private Sub dgvEmployee_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvEmployee.Paint
        ' Draw connectionsBy
        Dim iFirstColumn As Integer = 6
        Dim i As Integer
        Dim r1 As Rectangle

        ' Each caption spans four columns, starting at column 6, and is drawn over the top part of
        ' their headers. With 18 columns, the loop visits i = 6 and 10 (the limit is 13) and draws
        ' connectionsBy(0) and connectionsBy(1). The index (i - 6) / 4 is always whole because i
        ' steps by 4 from 6.
        For i = iFirstColumn To dgvEmployee.ColumnCount - 5 Step 4
            ' Calculate the area.
            r1 = dgvEmployee.GetCellDisplayRectangle(i, -1, True)
            ' The rectangle is moved 13 pixels left and 1 down and widened to four times the first
            ' column's width plus 1. Its height is half the header height less 10.
            r1.X = r1.X - 13
            r1.Y = r1.Y + 1

            r1.Width = r1.Width * 4 + 1
            r1.Height = r1.Height / 2 - 10

            ' Paint over the background.
            Using backbr As New SolidBrush(dgvEmployee.ColumnHeadersDefaultCellStyle.BackColor)
                ' Filling with the header back colour first hides whatever CellPainting left in
                ' the upper band before the caption is drawn.
                e.Graphics.FillRectangle(backbr, r1)
            End Using


            ' Draw the text in the designated area.
            Using sf As New StringFormat, foreBrush As _
                New SolidBrush(dgvEmployee.ColumnHeadersDefaultCellStyle.ForeColor)
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(connectionsBy((i - 6) / 4), dgvEmployee.ColumnHeadersDefaultCellStyle.Font, foreBrush, r1, sf)
            End Using
        Next i
    End Sub

    Private Sub dgvEmployee_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvEmployee.Sorted
        ' Status icons are redrawn after every sort. Unlike dgvSite_Sorted, no dashboard data is
        ' fetched here.
        DrawEmployeeStatusIcon()
    End Sub

    Private Sub dgvSite_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvSite.CellPainting
        ' Same split header painting as dgvEmployee_CellPainting, leaving the upper half for the
        ' captions drawn in dgvSite_Paint.
        If e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then
            ' Paint the background of the cell.
            e.PaintBackground(e.CellBounds, False)

            Dim r2 As Rectangle = e.CellBounds
            r2.Y += e.CellBounds.Height / 2
            r2.Height = e.CellBounds.Height / 2
            e.PaintContent(r2)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same grouped-caption drawing as dgvEmployee_Paint, reading the same connectionsBy array, so
    ''' both grids expect the same four-column grouping from column 6 on.
    ''' </summary>
    Private Sub dgvSite_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvSite.Paint
        ' Draw connectionsBy
        Dim iFirstColumn As Integer = 6
        Dim i As Integer
        Dim r1 As Rectangle

        For i = iFirstColumn To dgvSite.ColumnCount - 5 Step 4
            ' Calculate the area.
            r1 = dgvSite.GetCellDisplayRectangle(i, -1, True)
            r1.X = r1.X - 13
            r1.Y = r1.Y + 1

            r1.Width = r1.Width * 4 + 1
            r1.Height = r1.Height / 2 - 10

            ' Paint over the background.
            Using backbr As New SolidBrush(dgvSite.ColumnHeadersDefaultCellStyle.BackColor)
                e.Graphics.FillRectangle(backbr, r1)
            End Using


            ' Draw the text in the designated area.
            Using sf As New StringFormat, foreBrush As _
                New SolidBrush(dgvSite.ColumnHeadersDefaultCellStyle.ForeColor)
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(connectionsBy((i - 6) / 4), dgvSite.ColumnHeadersDefaultCellStyle.Font, foreBrush, r1, sf)
            End Using

        Next i
    End Sub

    Private Sub dgvSite_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSite.Sorted
        ' Each sort fetches the dashboard list again through oWS, for the current time, the
        ' logged-in employee and the dealer code, before the site icons are redrawn.
        mdsDashBoard = New DataSet
        mdsDashBoard = oWS.DashBoardList(Date.Now, cSession.LogedInEmployeeID, cSession.DealerCode)
        DrawSiteStatusIcon(mdsDashBoard)
    End Sub

    Private Sub tbDashBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDashBoard.Click
        Try
            ' Only the tab at index 1, the second tab, triggers an employee icon redraw; any error
            ' is ignored.
            If tbDashBoard.SelectedIndex = 1 Then DrawEmployeeStatusIcon()
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub lnkLevel3SetupTarget_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLevel1SetupTarget.LinkClicked, lnkLevel2SetupTarget.LinkClicked, lnkLevel3SetupTarget.LinkClicked, lnkLevel4SetupTarget.LinkClicked
        ' One handler serves all four level links. Nothing happens unless TargetSetupAllowed
        ' returns True and frmTarget is not already loaded. There is no wait cursor or error
        ' message here.
        If TargetSetupAllowed() Then
            If FormLoaded("frmTarget") Then Exit Sub
            Dim frm As frmTarget
            frm = New frmTarget
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        End If

    End Sub

    Private Sub btnTrackableFormats_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrackableFormats.Click
        ' Opened modally without a single-instance check, then disposed after it closes, because a
        ' form shown with ShowDialog is not disposed on closing.
        Dim f As New Calritro.View.Stock.TrackableFormatSearch
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
