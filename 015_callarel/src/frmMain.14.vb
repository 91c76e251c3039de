' Handles the main window's dashboard buttons: opening message, target, clock-in and shift forms,
' restarting background workers that refresh alerts, messages, key indicators and sales data, and
' signing out or locking the session. Most form-opening handlers follow one pattern: return when
' FormLoaded reports the named form, show a wait cursor, set SalestarOwner to this form, then show
' the form modelessly or as a dialog. The refresh handlers only reset a flag where needed and call
' RunWorkerAsync, so the loading and its results belong to the workers' own handlers. Sign-out
' runs in a fixed order: checks for open screens, a web-service logout, cancelling workers and
' timers, clearing session statics, then a fresh login dialog. Option Compare Text makes the
' string comparisons here, such as on button names and tags, ignore case.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports callarel.Salestar.MenuManager
Imports callarel.Salestar.LookNFeel.Common

Imports System.Reflection
Imports System.Management
Imports System.Net.Sockets
Imports System.Web.Services
Imports callarel.Salestar.View.Sale

Imports callarel.Salestar.View.Utility

Imports calritro.cardtransaction


Imports Guifreaks.NavigationBar
Imports System.Threading
Imports System.Reflection.Assembly
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports callarel.mCommon
Imports callarel.cAccessPrivilegeEmployee
Imports callarel.cNaviBarButton

Imports System.IO
Imports System.IO.FileStream

Imports Salestar.Crystal.Reports.Common
Imports Calritro.View.Presenter
Imports Salestar.Common
Imports callarel.Configuration
Imports Salestar.Reports
Imports callarel.InternalPayoutTypeSearchResult

Imports callarel.cTransferMessage
Imports callarel.cMessage
Imports System.Globalization.CultureInfo
Imports Salestar.Config


Imports callarel.cCalendarinAction

Imports callarel.frmClockInOutRegister.TMode

Imports callarel.clsWinservice
Imports callarel.ccashbook

Imports callarel.Salestar.PictureMan.cImaging
Imports callarel.Salestar.PictureMan.clsAcquisitionImage


Partial Public Class frmMain
    Inherits callarel.frmBase


    ''' <summary>
    ''' Has no Handles clause. The sender must be a LinkLabel whose Tag converts with CInt to the
    ''' first argument of frmMessageReader. Because the reader is built before the Try, a bad Tag
    ''' throws out of this handler. There is no FormLoaded check, so each click opens another
    ''' reader.
    ''' </summary>
    Private Sub lnkMessageNew_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim frmMessageReader As New frmMessageReader(CInt(CType(sender, LinkLabel).Tag), False, False)

        Try
            frmMessageReader.SalestarOwner = Me
            frmMessageReader.Show()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnMessageCompose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMessageCompose.Click
        ' The composer is built before the FormLoaded check, so when that check returns early this
        ' instance is never shown.
        Dim frmMessaecComposer As New frmMessageComposer(-1, -1, False, False, False, False, "", "")
        If Me.FormLoaded("frmMessageComposer") Then Exit Sub

        Try

            Cursor = Cursors.WaitCursor

            frmMessaecComposer.SalestarOwner = Me
            frmMessaecComposer.Show()
        Catch ex As Exception

        Finally
            ' The Finally restores the default cursor even when Show throws, because the catch
            ' swallows the exception.
            Cursor = Cursors.Default

        End Try
    End Sub
    Private Sub btnMessageFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMessageFind.Click
        Dim frmMessageSearch As New frmMessageSearch(False, False)

        ' As in the composer handler, the search form exists before this check runs.
        If FormLoaded("frmMessageSearch") = True Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor

            frmMessageSearch.SalestarOwner = Me
            frmMessageSearch.Show()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub
    Private Sub btnAlertRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlertRefresh.Click
        Try

            ' The flag is reset before the worker starts. If RunWorkerAsync throws because
            ' bgwAlerts is still busy, the catch swallows it and the flag stays False.
            bAlertLoaded = False

            bgwAlerts.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnMessageNewRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMessageNewRefresh.Click

        Try
            ' RunWorkerAsync throws InvalidOperationException while bgwMessageNew is already
            ' running. The catch swallows it, so a click during a refresh does nothing.
            bgwMessageNew.RunWorkerAsync()

            ' Keeps the refresh button shown whenever the message panel is visible; nothing here
            ' hides it.
            If Me.flpMessages.Visible = True Then Me.btnMessageNewRefresh.Visible = True

        Catch ex As Exception
        Finally

        End Try
    End Sub

    Private Sub btnKeyIndicatorsRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKeyIndicatorsRefresh.Click

        Try
            ' The workers start in order. If BackgroundWorker1 is still busy, its call throws and
            ' BackgroundWorker4 is not started on that click.
            BackgroundWorker1.RunWorkerAsync()
            BackgroundWorker4.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLevel1Day_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel1Day.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        ' Users without the Sales_Targets right get no message; the handler just returns. The
        ' seven handlers below repeat this body and vary only BreakDownType and Day.
        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        ' Show is modeless, so the busy pointer covers only the call that opens the form and
        ' returns to normal as soon as it appears.
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 1
        frmTargetBreakDown.Day = True
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel1Month_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel1Month.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 1
        frmTargetBreakDown.Day = False
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel2Day_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel2Day.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 2
        frmTargetBreakDown.Day = True
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel2Month_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel2Month.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 2
        frmTargetBreakDown.Day = False
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel3Day_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel3Day.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 3
        frmTargetBreakDown.Day = True
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel3Month_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel3Month.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 3
        frmTargetBreakDown.Day = False
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel4Day_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel4Day.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 2
        frmTargetBreakDown.Day = True
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnLevel4Month_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLevel4Month.Click
        Dim frmTargetBreakDown As frmTargetBreakDown

        If UserRights(cAccessPrivilege.Sales_Targets) = False Then Exit Sub

        If Me.FormLoaded("frmTargetBreakDown") = True Then Exit Sub

        frmTargetBreakDown = New frmTargetBreakDown
        Cursor = cSession.BusyMousePointer
        frmTargetBreakDown.SalestarOwner = Me
        frmTargetBreakDown.BreakDownType = 2
        frmTargetBreakDown.Day = False
        frmTargetBreakDown.StartPosition = FormStartPosition.CenterScreen
        frmTargetBreakDown.Show()
        Cursor = cSession.NormalMousePointer
    End Sub

    Private Sub btnClockIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClockIn.Click
        Dim frmClockInOutRegister As frmClockInOutRegister

        Dim mSiteID As Integer = cSession.LogedInSiteID
        ' The name test lets this body serve both clock buttons. Clicking btnClockIn gives Name
        ' "btnClockIn", so bIsClockOut is False.
        Dim bIsClockOut As Boolean = (DirectCast(sender, Button).Name = "btnClockOut")

        frmClockInOutRegister = New frmClockInOutRegister(mSiteID, bIsClockOut, False)

        If Me.FormLoaded("frmClockInOutRegister") = True Then Exit Sub

        Try

            Cursor = Cursors.WaitCursor

            frmClockInOutRegister.SalestarOwner = Me
            ' ShowDialog blocks until the register closes, so Dispose in the Finally runs only
            ' after the user is done. A form shown with ShowDialog is not disposed when it closes.
            frmClockInOutRegister.ShowDialog()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
            frmClockInOutRegister.Dispose()
        End Try
    End Sub

    Private Sub btnClockOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClockOut.Click
        Dim frmClockInOutRegister As frmClockInOutRegister

        Dim mSiteID As Integer = cSession.LogedInSiteID
        ' Same name test as btnClockIn_Click. Here the sender is btnClockOut, so bIsClockOut is
        ' True.
        Dim bIsClockOut As Boolean = (DirectCast(sender, Button).Name = "btnClockOut")

        frmClockInOutRegister = New frmClockInOutRegister(mSiteID, bIsClockOut, False)

        If Me.FormLoaded("frmClockInOutRegister") = True Then Exit Sub

        Try

            Cursor = Cursors.WaitCursor

            frmClockInOutRegister.SalestarOwner = Me
            frmClockInOutRegister.ShowDialog()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
            frmClockInOutRegister.Dispose()
        End Try
    End Sub

    Private Sub btnLateAbsent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLateAbsent.Click
        Dim mSiteID As Integer = cSession.LogedInSiteID
        Dim bIsClockOut As Boolean = False

        Dim frmClockInOutRegister As frmClockInOutRegister = _
            New frmClockInOutRegister(mSiteID, bIsClockOut, False)
        ' Or sets the AttendanceReason bit on Mode for as long as the reason dialog is open. The
        ' Xor in the outer Finally flips that same bit, so Mode always ends with it cleared.
        frmClockInOutRegister.Mode = frmClockInOutRegister.Mode Or frmClockInOutRegister.TMode.AttendanceReason

        Try
            Cursor = Cursors.WaitCursor

            Dim frm As New frmClockInTimeReason(cSession.LogedInEmployeeID, False)
            Try
                ' The reason form is owned by the register, which has AttendanceReason set at this
                ' point, rather than by this window.
                frm.SalestarOwner = frmClockInOutRegister
                Dim dlgresult As System.Windows.Forms.DialogResult = frm.ShowDialog()
                ' Both branches are empty, so the dialog result does not change what follows.
                If dlgresult = Windows.Forms.DialogResult.OK Then
                Else

                End If
            Catch ex As Exception

            Finally
                ' Disposed in the inner Finally because a form shown with ShowDialog is not
                ' disposed when it closes.
                frm.Dispose()
            End Try

        Catch ex As Exception

        Finally
            frmClockInOutRegister.Mode = frmClockInOutRegister.Mode Xor frmClockInOutRegister.TMode.AttendanceReason
            frmClockInOutRegister.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRefreshSalesData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshSalesData.Click
        Try
            Cursor = Cursors.WaitCursor

            ' The session flag is raised before the worker starts. RunWorkerAsync returns at once,
            ' so the Finally restores the cursor while the refresh is still running.
            cSession.bRefreshDataAfterSaleInProgress = True
            InitialiseProgress(1)
            BackgroundWorker3.RunWorkerAsync()

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShift.Click
        ' Typed as Object so one variable can hold either frmShiftOpen or frmShiftEnd.
        ' SalestarOwner, ShowDialog and Dispose are then late-bound calls.
        Dim frmShift As Object = Nothing

        Try
            Cursor = Cursors.WaitCursor

            ' The button's Tag picks the form. Any other Tag shows nothing and leaves frmShift as
            ' Nothing. Exit Sub inside the Try still runs the Finally, which resets the cursor.
            Select Case DirectCast(sender, Button).Tag
                Case "Shift_Open"
                    If Me.FormLoaded("frmShiftOpen") = True Then Exit Sub

                    frmShift = New frmShiftOpen

                    frmShift.SalestarOwner = Me
                    frmShift.ShowDialog()

                Case "Shift_Close"
                    If Me.FormLoaded("frmShiftEnd") = True Then Exit Sub

                    frmShift = New frmShiftEnd

                    frmShift.SalestarOwner = Me
                    frmShift.ShowDialog()
            End Select

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default

            ' Only a form created in this call is disposed, which ShowDialog alone would not do.
            If frmShift IsNot Nothing Then frmShift.Dispose()
        End Try
    End Sub

#Region "user session"

    Private Sub btnSignOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignOut.Click

        Dim fc() As Form
        ' Switching the navigation band and clearing the recent list happen before any check, so
        ' they stay in effect even when sign-out is refused below.
        NaviBarButtonLeft.ActiveBand = NaviBandSearch
        flpRecent_0.Controls.Clear()
        Try
            Dim Folder As String = System.IO.Path.GetTempPath()

            ' Deletes the employee's folder under the system temp path together with all its
            ' contents. Failures, such as files still in use, are ignored so that sign-out
            ' continues.
            If System.IO.Directory.Exists(System.IO.Path.Combine(Folder, cSession.LogedInEmployeeID)) Then
                System.IO.Directory.Delete(System.IO.Path.Combine(Folder, cSession.LogedInEmployeeID), True)
            End If

        Catch ex As Exception

        End Try

        ' Menu controls are reset before the open-screen checks, so a refused sign-out still
        ' leaves them reset.
        ResetMenuControls()

        ' check for open forms
        fc = OwnedForms
        ' In tabbed mode a tab count above 1 blocks sign-out. For example, two tabs refuse it and
        ' a single tab lets it proceed.
        If cSession.isTabbedMain Then
            If CType(frmMainTabbed.tcMain, TabControl).TabCount > 1 Then
                mCommon.MsgBox("sign out not allowed while screens are still open.", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If
        Else
            ' Outside tabbed mode this form must have a parent form for this check to run.
            ' Under Mono a message box that has closed stays among its owner's owned forms: only
            ' the forms still shown count.
            If Me.ParentForm.OwnedForms.Count(Function(f) f.Visible) > 0 Then
                mCommon.MsgBox("sign out not allowed while screens are still open.", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If
        End If

        Try
            Cursor = Cursors.WaitCursor

            ' fc was read from OwnedForms before the checks above, so any form owned directly by
            ' this one also blocks sign-out here.
            If fc.Length > 0 Then
                mCommon.MsgBox("Sign out not allowed while screens are still open.", MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If

            ' StopOcius and the banking timer stop first. Then the logout is recorded through the
            ' web service, and the clock and shift buttons are hidden.
            StopOcius()
            If tmrBanking.Enabled Then tmrBanking.Stop()

            ' The returned value is kept in gblnSignOut but not tested here, so the rest of
            ' sign-out runs whatever it reports.
            gblnSignOut = oWS.EmployeeLogoutUpdate(cSession.LogedInEmployeeID, _
                                                      cSession.LogedInSiteID, _
                                                      cSession.LogedInWorkstationID, 2, cSession.DealerCode)

            btnClockIn.Visible = False
            btnClockOut.Visible = False
            btnLateAbsent.Visible = False
            btnShift.Visible = False

            ' All eight workers here are cancelled, and the refresh and idle timers stopped,
            ' before ClearStaticVariables wipes the session values.
            BackgroundWorker1.CancelImmediately()
            BackgroundWorker2.CancelImmediately()
            BackgroundWorker3.CancelImmediately()
            BackgroundWorker4.CancelImmediately()
            bgwSetBusinessServiceURLs.CancelImmediately()
            bgwAlerts.CancelImmediately()
            bgwMessageNew.CancelImmediately()
            bgwCheckIdleTime.CancelImmediately()

            tmrAutoRefreshKeyIndictor.Stop()

            cSession.ClearStaticVariables()
            tmrCheckIdleTime.Stop()
            ' show login form
            Dim fLogin As New frmLogin()

            ' ShowDialog blocks this handler until the login form closes. Only a language change
            ' goes further: it disables the banking and thread-status timers, hides this form and
            ' restarts through Main with the login's init data.
            fLogin.ShowDialog()
            If fLogin.IsLanguageChanged Then
                tmrBanking.Enabled = False
                tmrThreadStatus.Enabled = False
                Me.Hide()
                Main(fLogin.dsInitData)
            End If


            ' Reached after the login dialog closes whether or not the language branch ran.
            fLogin.Dispose()


        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        Try
            Dim frmAfterIdleTimeLogin As New frmAfterIdleTimeLogin
            With frmAfterIdleTimeLogin
                ' The lock dialog receives the signed-in user's name and password from the session
                ' before it is shown modally.
                .UserName = cSession.UserName
                .PassWord = cSession.Password
                .DisplayMsg = "The system has been locked by the user. Please enter your password to login. "
                .ShowDialog()
                ' Only an OK result disposes the dialog and queues CallTimerStart. BeginInvoke
                ' runs that delegate on the UI thread after this handler returns.
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    .Dispose()
                    Me.BeginInvoke(CallTimerStart)
                End If
            End With
        Catch ex As Exception
            ' Unlike the other handlers here, this one passes any exception on to its caller
            ' instead of swallowing it.
            Throw ex

        End Try
    End Sub

End Class
