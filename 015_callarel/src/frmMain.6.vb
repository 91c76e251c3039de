' Decides which clock and shift controls the main form shows, and whether a clock or shift dialog
' appears, from the session's tblSystemSetting rows (IDs 17 and 21), the last shift row returned
' by ShiftLastSelect, and company flags in tblCompany. PromptForClockIn toggles the clock buttons
' and may show the clock register modally. PromptForShiftClose loads mdsShift, then opens a shift,
' closes and reopens one, or asks the user to end one, depending on bShiftNotUse, IsClosed and
' whether the shift spans a calendar day. Both prompts rethrow errors to their caller, while
' CheckSecurityRights shows its own error message instead.
Option Compare Text

Imports System.Web
Imports System.Web.Mail
Imports System.Web.Mail.SmtpMail
Imports System.data.SqlClient
Imports System.Object
Imports System.Security.Cryptography
Imports callarel.ProgramUS.ProgramUS
Imports BarTender
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Guifreaks.NavigationBar
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports Calritro.View.StaffCommission
Imports Calritro.View.Utility
Imports Calritro.View.Commission
Imports System.ServiceProcess
Imports callarel.ReadCoaFile
Imports Spire.Pdf
Imports System.Management
Imports callarel.CardTransaction
Imports Calritro.View.Common.cmbItem
Imports System.Web.UI.WebControls

Partial Public Class frmMain
    Inherits frmBase

#Region "Private Methods"
    Private Sub PromptForClockIn()
        Dim blnIsClockOn As Boolean = False
        Dim drSetting As DataRow
        Try

            Dim filter As String = "SystemSettingID=17"
            ' With no setting row the flag stays False, so the clock buttons are hidden.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select(filter).Length > 0 Then
                drSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select(filter)(0)
                ' A DBNull value counts as off, and only the text TRUE after trimming turns it on,
                ' so " true " becomes "TRUE".
                blnIsClockOn = (Not IsDBNull(drSetting("Value"))) AndAlso CStr(drSetting("Value")).Trim.ToUpper = "TRUE"
            End If
            If blnIsClockOn Then

                btnClockIn.Visible = True
                btnClockOut.Visible = True
                btnLateAbsent.Visible = True

                ' Skipped when a register form is already open, so a second copy is never stacked
                ' on top.
                If Not FormLoaded("frmClockInOutRegister") Then


                    Dim _ClockForm As frmClockInOutRegister
                    Dim bLoadForm As Boolean = True
                    ' bLoadForm is handed to the constructor and then tested, and the form is only
                    ' shown if it is still True and the user has not signed out; otherwise it is
                    ' disposed unseen.
                    _ClockForm = New frmClockInOutRegister(cSession.LogedInSiteID, False, bLoadForm)
                    If bLoadForm = True AndAlso mCommon.gblnSignOut = False Then
                        Try
                            _ClockForm.SalestarOwner = Me
                            ' The dialog result is ignored, so the call only blocks until the
                            ' register closes.
                            If _ClockForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            End If
                            _ClockForm.Dispose()
                        Catch ex As Exception
                            Throw ex
                        End Try
                    Else
                        _ClockForm.Dispose()
                    End If
                End If
            Else
                btnClockIn.Visible = False
                btnClockOut.Visible = False
                btnLateAbsent.Visible = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub PromptForShiftClose()
        Dim blnIsShiftPromptOn As Boolean = False
        Dim blnIsShiftOverOpen As Boolean = False
        Dim drSetting As DataRow
        Try
            Dim filter As String = "SystemSettingID=21"

            ' With single shifts per site, workstation 0 is passed so the last shift is looked up
            ' for the site rather than for this workstation.
            If cSession.bSingleShiftForSite Then
                'set Site filter
                mdsShift = oWS.ShiftLastSelect(-1, cSession.LogedInSiteID, 0, cSession.DealerCode)

            Else
                mdsShift = oWS.ShiftLastSelect(-1, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.DealerCode)
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select(filter).Length > 0 Then
                drSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select(filter)(0)
                blnIsShiftPromptOn = (Not IsDBNull(drSetting("Value"))) AndAlso CStr(drSetting("Value")).Trim.ToUpper = "TRUE"
            End If
            ' Without any previous shift there is nothing to prompt for, so only the button's
            ' rights are applied.
            If mdsShift.Tables("tblLastShift").Rows.Count > 0 Then
                Dim drShift As DataRow = mdsShift.Tables("tblLastShift").Rows(0)
                ' CDate throws on DBNull here, and that error reaches the caller through the outer
                ' rethrow.
                Dim dtmShiftStarted As Date = CDate(drShift("ShiftStartedTime"))
                Dim dtmShiftExpectedClose As Date = CDate(drShift("ShiftStartingTime"))
                ' When shifts are not in use, the button is hidden and shifts are kept open
                ' silently in the background.
                If (Not IsDBNull(drShift("bShiftNotUse"))) AndAlso CBool(drShift("bShiftNotUse")) = True Then
                    btnShift.Visible = False

                    If (Not IsDBNull(drShift("IsClosed"))) AndAlso CBool(drShift("IsClosed")) = True Then
                        'pop up Shift Open
                        Dim frmOpen As New frmShiftOpen
                        With frmOpen
                            Try
                                .SalestarOwner = Me
                                .ofrmOwner = Me
                                ' The form is never shown; its dsMain is saved directly, and
                                ' Finally disposes it even on error.
                                .SaveInBackGround(.dsMain)
                            Catch ex As Exception
                                Throw ex
                            Finally
                                .Dispose()
                            End Try
                        End With
                    End If
                Else
                    CheckSecurityRights(btnShift, btnShift.SecurityFunctionID)
                End If

                'Check for different dates
                If DateDiff(DateInterval.Day, dtmShiftStarted.Date, dtmShiftExpectedClose.Date) >= 1 Then
                    If (Not IsDBNull(drShift("bShiftNotUse"))) AndAlso CBool(drShift("bShiftNotUse")) = True Then
                        If (Not IsDBNull(drShift("IsClosed"))) AndAlso CBool(drShift("IsClosed")) = True Then
                            'No Pop up
                        Else
                            ' The stale shift is closed before the new one is opened, so the two
                            ' saves run in that order.
                            Dim frmClose As New frmShiftEnd

                            With frmClose
                                Try
                                    .SalestarOwner = Me
                                    .ofrmOwner = Me
                                    .SaveInBackground(.dsMain, True)
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    .Dispose()
                                End Try
                            End With
                            Dim frmOpen As New frmShiftOpen

                            With frmOpen
                                Try
                                    .SalestarOwner = Me
                                    .ofrmOwner = Me
                                    .SaveInBackGround(.dsMain)
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    .Dispose()
                                End Try
                            End With

                        End If

                    Else

                        ' When shifts are used, the end-of-shift prompt needs setting 21 and the
                        ' employee's right on btnShift, and nothing happens if the shift is
                        ' already closed.
                        If blnIsShiftPromptOn Then
                            If (Not IsDBNull(drShift("IsClosed"))) AndAlso CBool(drShift("IsClosed")) = True Then
                            ElseIf EmployeeAccessPermited(btnShift.SecurityFunctionID, False) Then
                                ' Exit Sub leaves without a second closing form when one is
                                ' already open.
                                If FormLoaded("frmShiftEnd") Then Exit Sub
                                Dim ClosingForm As New frmShiftEnd
                                With ClosingForm
                                    .SalestarOwner = Me
                                    ' With no title-bar close box and Cancel disabled, the user
                                    ' has no Cancel or close-box way out of the dialog.
                                    .ControlBox = False
                                    .btnCancel.Enabled = False
                                End With
                                If ClosingForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                End If
                                ClosingForm.Dispose()
                            End If
                        End If
                    End If

                Else        'Same Date
                    'All Okay no pop up
                End If
            Else
                CheckSecurityRights(btnShift, btnShift.SecurityFunctionID)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Visibility first follows the employee's permission, then rights 164 and 323 are also hidden
    ''' unless the matching company flag is set.
    ''' </summary>
    Private Sub CheckSecurityRights(ByVal Btn As Control, ByVal RightID As Integer)
        Try
            Btn.Visible = EmployeeAccessPermited(RightID, False)

            ' A missing column hides the button, and Rows(0) expects at least one company row.
            If RightID = 164 AndAlso (cSession.CompanyData.Tables("tblCompany").Columns("bMarketing") Is Nothing _
                OrElse CBool(cSession.CompanyData.Tables("tblCompany").Rows(0)("bMarketing")) = False) Then
                Btn.Visible = False
            End If
            If RightID = 323 AndAlso (cSession.CompanyData.Tables("tblCompany").Columns("bDefectItemManagement") Is Nothing _
               OrElse CBool(cSession.CompanyData.Tables("tblCompany").Rows(0)("bDefectItemManagement")) = False) Then
                Btn.Visible = False
            End If
        Catch ex As Exception

            ' Errors are shown here rather than rethrown, so Btn keeps whatever visibility was set
            ' before the failure.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
