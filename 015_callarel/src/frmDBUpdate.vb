' Asks the user whether to apply a database schema update, runs it on a background worker and
' reports the result before login continues. Load stacks every prompt panel at one spot and calls
' CheckLock, which reads the dealer's version row and picks a prompt from the UpdatingDB flag and
' the employee's update permission. Update Now starts BackgroundWorker1, whose DoWork calls
' RunUpdate: it takes the server lock, runs the update, switches to a success or failure panel
' through Invoke, and releases the lock. IsUpdateMandatory, set by the constructor, decides
' whether declining or continuing after a failure closes the dialog or shows the mandatory notice
' instead.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDBUpdate
    ''' <summary>
    ''' When True, the decline and continue-after-failure paths keep the dialog open and show
    ''' pnlPromptMandatory with btnStop as the only visible button, so the user can only exit.
    ''' </summary>
    Dim IsUpdateMandatory As Boolean = False

    Public Sub New(ByVal bIsUpdateMandatory As Boolean)
        InitializeComponent()
        IsUpdateMandatory = bIsUpdateMandatory
    End Sub

    ''' <summary>
    ''' Every panel is moved to the same point (6,3) so they overlap, and the Visible flags alone
    ''' decide which prompt shows; CheckLock then sets those flags for the first screen.
    ''' </summary>
    Private Sub frmDBUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("db schema update", "")
            pnlPromptUpdateSub1.Location = New Point(6, 3)
            pnlPromptUpdateSub2.Location = New Point(6, 3)
            pnlPromptUpdateSub3.Location = New Point(6, 3)
            pnlUpdateProgress.Location = New Point(6, 3)
            pnlPromptCompletionSub1.Location = New Point(6, 3)
            pnlPromptCompletionSub2.Location = New Point(6, 3)
            pnlPromptMandatory.Location = New Point(6, 3)
            CheckLock()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' All prompts and buttons are hidden before the worker starts, so the button cannot be clicked
    ''' again while the worker is busy; RunWorkerAsync throws if it is already running.
    ''' </summary>
    Private Sub btnUpdateNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateNow.Click
        Try
            pnlPromptUpdateSub1.Visible = False
            pnlPromptUpdateSub2.Visible = False
            pnlPromptUpdateSub3.Visible = False
            btnUpdateNow.Visible = False
            btnUpdateLater.Visible = False
            btnStop.Visible = False
            pnlUpdateProgress.Visible = True
            pnlPromptCompletionSub1.Visible = False
            pnlPromptCompletionSub2.Visible = False
            btnContinueLogin.Visible = False
            pnlPromptMandatory.Visible = False
            BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Outside mandatory mode a decline closes the dialog with DialogResult.OK, the same result as
    ''' a finished update.
    ''' </summary>
    Private Sub btnUpdateLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateLater.Click
        Try
            If IsUpdateMandatory Then
                pnlPromptUpdateSub1.Visible = False
                pnlPromptUpdateSub2.Visible = False
                pnlPromptUpdateSub3.Visible = False
                btnUpdateNow.Visible = False
                btnUpdateLater.Visible = False
                btnStop.Visible = True
                pnlUpdateProgress.Visible = False
                pnlPromptCompletionSub1.Visible = False
                pnlPromptCompletionSub2.Visible = False
                btnContinueLogin.Visible = False
                pnlPromptMandatory.Visible = True
            Else
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Application.Exit ends the whole program, not just this dialog.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            Application.Exit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' pnlPromptCompletionSub1 is only made visible after a successful DBUpdate, so success always
    ''' continues; after a failure, mandatory mode shows the mandatory notice and returns, while
    ''' optional mode continues anyway.
    ''' </summary>
    Private Sub btnContinueLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinueLogin.Click
        Try
            If pnlPromptCompletionSub1.Visible Then

            Else
                If IsUpdateMandatory Then
                    pnlPromptUpdateSub1.Visible = False
                    pnlPromptUpdateSub2.Visible = False
                    pnlPromptUpdateSub3.Visible = False
                    btnUpdateNow.Visible = False
                    btnUpdateLater.Visible = False
                    btnStop.Visible = True
                    pnlUpdateProgress.Visible = False
                    pnlPromptCompletionSub1.Visible = False
                    pnlPromptCompletionSub2.Visible = False
                    btnContinueLogin.Visible = False
                    pnlPromptMandatory.Visible = True
                    Exit Sub
                End If
            End If
            ' The channel list is reloaded before closing so the session reflects the database
            ' after the update attempt.
            RefreshCash()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' DoWork runs off the UI thread, which is why RunUpdate changes controls only through
    ''' Me.Invoke; RunUpdate catches its own errors, so this catch only sees what escapes it.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            RunUpdate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the session's channel list with a fresh one from the web service for the current
    ''' dealer code.
    ''' </summary>
    Private Sub RefreshCash()
        cSession.ChannelList = Common.oWS.ChannelList(cSession.DealerCode)
    End Sub

    ''' <summary>
    ''' Three outcomes: no row or UpdatingDB false gives the normal prompt; UpdatingDB true with
    ''' permission offers a re-run; UpdatingDB true without permission leaves only Stop. RunUpdate
    ''' also calls this through Invoke when the lock is refused.
    ''' </summary>
    Private Sub CheckLock()
        Try
            Dim ds As DataSet = Common.oWS.DBVersionList(cSession.DealerCode)
            ' Only the first row of the first table is read; a Nothing dataset or a missing table
            ' throws, and the catch shows the message without setting any panel.
            If ds.Tables(0).Rows.Count > 0 Then
                ' The column value is used directly as the condition, so it is converted to
                ' Boolean; a DBNull there throws into the catch.
                If ds.Tables(0).Rows(0).Item("UpdatingDB") Then
                    ' Only an employee who passes AccessPermited for the UpdateDB scope is offered
                    ' the re-run.
                    If AccessPermited(1005, wsFunctionScope.UpdateDB, cSession.LogedInEmployeeID) Then
                        pnlPromptUpdateSub1.Visible = False
                        pnlPromptUpdateSub2.Visible = True
                        pnlPromptUpdateSub3.Visible = False
                        btnUpdateNow.Visible = True
                        btnUpdateLater.Visible = True
                        btnStop.Visible = False
                        ' The same two buttons are relabelled for the re-run case; the default
                        ' branch below sets the normal labels back.
                        btnUpdateNow.Text = "Yes, re-run the update now"
                        btnUpdateLater.Text = "No, wait until the other user updates"
                        pnlUpdateProgress.Visible = False
                        pnlPromptCompletionSub1.Visible = False
                        pnlPromptCompletionSub2.Visible = False
                        btnContinueLogin.Visible = False
                        pnlPromptMandatory.Visible = False
                    Else
                        pnlPromptUpdateSub1.Visible = False
                        pnlPromptUpdateSub2.Visible = False
                        pnlPromptUpdateSub3.Visible = True
                        btnUpdateNow.Visible = False
                        btnUpdateLater.Visible = False
                        btnStop.Visible = True
                        pnlUpdateProgress.Visible = False
                        pnlPromptCompletionSub1.Visible = False
                        pnlPromptCompletionSub2.Visible = False
                        btnContinueLogin.Visible = False
                        pnlPromptMandatory.Visible = False
                    End If
                    ' Returning here skips the default prompt below, which would otherwise
                    ' overwrite the lock-state prompt.
                    Exit Sub
                End If
            End If

            ' Reached when the version list has no rows or UpdatingDB is false.
            pnlPromptUpdateSub1.Visible = True
            pnlPromptUpdateSub2.Visible = False
            pnlPromptUpdateSub3.Visible = False
            btnUpdateNow.Visible = True
            btnUpdateLater.Visible = True
            btnStop.Visible = False
            btnUpdateNow.Text = "Yes, update now"
            btnUpdateLater.Text = "No, update later"
            pnlUpdateProgress.Visible = False
            pnlPromptCompletionSub1.Visible = False
            pnlPromptCompletionSub2.Visible = False
            btnContinueLogin.Visible = False
            pnlPromptMandatory.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub RunUpdate()
        Try
            ' The update runs only when the lock is obtained. If it is refused, the prompt is
            ' shown again from the current lock state.
            If Common.oWS.DBUpdateLock(True, cSession.DealerCode) Then
                Try
                    If Common.oWS.DBUpdate(cSession.DealerCode, cSession.LogedInEmployeeID) Then
                        ' Invoke runs the panel switch on the UI thread and blocks the worker
                        ' until it has finished.
                        Me.Invoke(New MethodInvoker(Sub()
                                                        pnlPromptUpdateSub1.Visible = False
                                                        pnlPromptUpdateSub2.Visible = False
                                                        pnlPromptUpdateSub3.Visible = False
                                                        btnUpdateNow.Visible = False
                                                        btnUpdateLater.Visible = False
                                                        btnStop.Visible = False
                                                        pnlUpdateProgress.Visible = False
                                                        pnlPromptCompletionSub1.Visible = True
                                                        pnlPromptCompletionSub2.Visible = False
                                                        btnContinueLogin.Visible = True
                                                        pnlPromptMandatory.Visible = False
                                                    End Sub))
                        ' After success the version row is read again so cSession.DBVersion
                        ' follows the server; for example a VersionNo of " 12 " is trimmed and
                        ' stored as "12".
                        Dim ds As DataSet = Common.oWS.DBVersionList(cSession.DealerCode)
                        ' Each level is checked, so an empty or missing result leaves
                        ' cSession.DBVersion unchanged.
                        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0) IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                            ' A DBNull VersionNo turns into an empty string through ToString, so
                            ' it is treated like a blank value.
                            Dim sVersionNo As Object = IIf(ds.Tables(0).Rows(0).Item("VersionNo") Is Nothing, String.Empty, ds.Tables(0).Rows(0).Item("VersionNo").ToString.Trim)
                            ' A blank version is never stored, keeping the previous session value.
                            If Not sVersionNo = String.Empty Then
                                cSession.DBVersion = sVersionNo
                            End If
                        End If
                    Else
                        ' DBUpdate returned False: the failure panel shows with Continue, whose
                        ' handler then applies the mandatory rule.
                        Me.Invoke(New MethodInvoker(Sub()
                                                        pnlPromptUpdateSub1.Visible = False
                                                        pnlPromptUpdateSub2.Visible = False
                                                        pnlPromptUpdateSub3.Visible = False
                                                        btnUpdateNow.Visible = False
                                                        btnUpdateLater.Visible = False
                                                        btnStop.Visible = False
                                                        pnlUpdateProgress.Visible = False
                                                        pnlPromptCompletionSub1.Visible = False
                                                        pnlPromptCompletionSub2.Visible = True
                                                        btnContinueLogin.Visible = True
                                                        pnlPromptMandatory.Visible = False
                                                    End Sub))
                    End If
                Finally
                    ' The lock is released after success, failure and errors.
                    If Common.oWS.DBUpdateLock(False, cSession.DealerCode) Then

                    End If
                End Try
            Else
                ' CheckLock runs on the UI thread and rebuilds the prompt from the server's
                ' current flag; each of its branches hides pnlUpdateProgress.
                Me.Invoke(New MethodInvoker(AddressOf CheckLock))
            End If

        Catch ex As Exception
            ' This also catches errors from the lock release in Finally. No panel is switched
            ' here, so the last shown panel stays visible.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


End Class
