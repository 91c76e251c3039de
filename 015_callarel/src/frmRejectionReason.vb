' Collects a reason for rejecting a dealer and records the rejection through the shared web
' service, either directly or after an e-mail is composed. The constructor fixes the dealer ID,
' the rejecting user and the recipient address. Save sends the rejection at once. Email opens a
' send-mail dialog and sends the same rejection only when that dialog returns Yes. Save is enabled
' only while the reason box holds text, and Option Compare Text makes the form's = string
' comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmRejectionReason

    ''' <summary>
    ''' These come from the constructor and feed every UpdateRejectedDealer call and the mail
    ''' recipient.
    ''' </summary>
    Protected Friend DealerID As Integer
    Protected Friend RejectUser As String
    Protected Friend Email As String

    Private sEmail As String
    Private sEmailCC As String() = Nothing
    Private ssubject As String
    Private sMsg As String
    Private sclose As Boolean
    Private strEmailSender As String
    Private strEmailMessage As String
    Private strEmailSubject As String
    Private bIsEmailHTML


    Public WriteOnly Property EmailAddCC() As String()

        Set(ByVal Value As String())

            sEmailCC = Value

        End Set

    End Property

    Public WriteOnly Property Subject() As String

        Set(ByVal Value As String)

            ssubject = Value

        End Set

    End Property

    Public WriteOnly Property Message() As String

        Set(ByVal Value As String)

            sMsg = Value

        End Set

    End Property

    Public WriteOnly Property EmailAdd() As String

        Set(ByVal Value As String)

            sEmail = Value

        End Set

    End Property

    Public WriteOnly Property Closed() As Boolean

        Set(ByVal Value As Boolean)

            sclose = Value

        End Set

    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' EmailAddress defaults to an empty string, which btnEmail_Click treats as no recipient on
    ''' file.
    ''' </summary>
    Public Sub New(ByVal customerID As Integer, ByVal LoginUser As String, Optional ByVal EmailAddress As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        DealerID = customerID
        RejectUser = LoginUser
        Email = EmailAddress

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            'Call Website to Reject Dealer
            If Not Calritro.View.Common.Common.IsNullOrEmpty(txtReason.Text) Then
                ' SendEmail passes the same arguments, so both paths record the same rejection.
                If Calritro.View.Common.Common.oWS.UpdateRejectedDealer(DealerID, txtReason.Text, RejectUser, cSession.DealerCode, False) = True Then
                    MessageBox.Show("Dealer rejected successfully!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Error in dealer rejection!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Please add a reason to reject!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception, including a failed service call, is shown in full and not rethrown,
            ' so the form stays open.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Try
            ' Or evaluates both comparisons. Together they only test for an empty reason, which
            ' stops the dialog from opening.
            If txtReason.Text = "" Or txtReason.Text = String.Empty Then
                MessageBox.Show("Please add a reason to reject!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtReason.Focus()
            Else

                If Calritro.View.Common.Common.IsNullOrEmpty(Email) Then
                    Email = ""
                End If

                ' A missing address only produces a warning. SendEmail still runs and opens the
                ' dialog with an empty To address.
                If String.IsNullOrEmpty(Email) = False Then
                    SendEmail()
                Else
                    mCommon.MsgBox("E-mail address not found for the selected contact", MsgBoxStyle.Exclamation, "calritro connect")
                    SendEmail()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub txtReason_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReason.TextChanged
        ' Keeps Save unusable until a reason is typed. SendEmail also re-enables it when the
        ' rejection call fails.
        If txtReason.Text = "" Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub

    Private Function SendEmail()
        Dim includeReason As Boolean = False
        Dim Reason As String = ""

        ' The reason becomes the initial mail body only when chkEmail is ticked. Otherwise the
        ' body starts empty.
        If chkEmail.Checked = True Then
            Reason = txtReason.Text
        End If

        ' This reads the Email column of the first employee row. An empty table or a DBNull value
        ' throws, and btnEmail_Click catches that and shows the error.
        Dim userEmail As String = CStr(cSession.EmployeeData.Tables(0).Rows(0)("Email"))
        'Open Email Message Form 
        Dim frm As New frmSendEmail()
        Try
        frm.ToAddress = Email
        ' IIf evaluates both branches and returns an Object, hence CStr. The user's own address
        ' becomes both reply-to and CC.
        frm.ReplyTo = CStr(IIf(String.IsNullOrEmpty(userEmail), String.Empty, userEmail))
        frm.CcList = CStr(IIf(String.IsNullOrEmpty(userEmail), String.Empty, userEmail))
        frm.MailMessage = Reason
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()
        ' Only a Yes result counts as sent. Any other result leaves the dealer unrejected and this
        ' form open.
        If frm.DialogResult = Windows.Forms.DialogResult.Yes Then
            strEmailSender = frm.From
            strEmailSubject = frm.Subject
            strEmailMessage = frm.MailMessage
            bIsEmailHTML = frm.IsBodyHtml
            includeReason = True

            If Not Calritro.View.Common.Common.IsNullOrEmpty(txtReason.Text) Then
                If Calritro.View.Common.Common.oWS.UpdateRejectedDealer(DealerID, txtReason.Text, RejectUser, cSession.DealerCode, False) = True Then
                    ' The form closes only on success. On failure Save is re-enabled so the
                    ' rejection can be retried without e-mail.
                    Me.Close()
                Else
                    btnSave.Enabled = True
                End If
            Else
                MessageBox.Show("Please add a reason to reject!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        Finally
            ' Runs even when the dialog or the service call throws, so the dialog is released
            ' before the exception reaches btnEmail_Click.
            frm.Dispose()
        End Try
    End Function

End Class
