' Sends one e-mail through SmtpClient, using the outgoing server, port, SSL flag, sender and
' password held in the first row of the session's company data. The typed To, Subject and body,
' plus the caller's ReplyTo and CcList, go into a MailMessage. A successful send closes the form
' with DialogResult Yes. Any error is shown, and the form stays open.
Option Compare Text

Imports System.Net.Mail
Imports Calritro.View.Common

''' <summary>
''' Writes and sends an e-mail (frmCustomerCall to a prospect, frmRejectionReason to a dealer): from the company's e-mail sender
''' through its outgoing server, replies going to ReplyTo. Sent, it closes with DialogResult Yes
''' and keeps From, Subject, MailMessage and IsBodyHtml for the call's communication history.
''' </summary>
Public Class frmSendEmail
    Inherits frmBase

    Friend WithEvents txtTo As New TextBox
    Friend WithEvents txtSubject As New TextBox
    Friend WithEvents txtMessage As New TextBox
    Friend WithEvents chkHtml As New CheckBox
    Friend WithEvents btnSend As New Button
    Friend WithEvents btnCancel As New Button

    Public Property ToAddress() As String
        Get
            Return txtTo.Text
        End Get
        Set(ByVal value As String)
            txtTo.Text = value
        End Set
    End Property

    Public Property ReplyTo() As String = ""
    Public ReadOnly Property From() As String
        Get
            ' The sender is read anew from the company data at each use, so it is never stored on
            ' the form.
            Return CompanyValue("EmailSender")
        End Get
    End Property
    Public ReadOnly Property Subject() As String
        Get
            Return txtSubject.Text
        End Get
    End Property
    Public Property MailMessage() As String
        Get
            Return txtMessage.Text
        End Get
        Set(ByVal value As String)
            txtMessage.Text = value
        End Set
    End Property
    ''' <summary>Addresses that get a copy (";" or "," between them).</summary>
    Public Property CcList() As String = ""
    Public ReadOnly Property IsBodyHtml() As Boolean
        Get
            Return chkHtml.Checked
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Text = "Send e-mail"
        Me.ClientSize = New Size(520, 380)
        Me.Controls.Add(New Label With {.Text = "To", .Location = New Point(8, 12), .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Subject", .Location = New Point(8, 40), .AutoSize = True})
        txtTo.SetBounds(70, 9, 442, 20)
        txtSubject.SetBounds(70, 37, 442, 20)
        txtMessage.Multiline = True
        txtMessage.ScrollBars = ScrollBars.Vertical
        txtMessage.SetBounds(8, 66, 504, 270)
        chkHtml.Text = "HTML"
        chkHtml.SetBounds(8, 346, 100, 24)
        btnSend.Text = "Send"
        btnSend.SetBounds(356, 344, 75, 26)
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(437, 344, 75, 26)
        ' Cancel closes the dialog through its DialogResult alone. No handler is needed.
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {txtTo, txtSubject, txtMessage, chkHtml, btnSend, btnCancel})
    End Sub

    ''' <summary>
    ''' Returns "" when there is no company data, no first row, no such column or a DBNull value, so
    ''' callers only test for "". Values are trimmed.
    ''' </summary>
    Private Shared Function CompanyValue(ByVal sColumn As String) As String
        If cSession.CompanyData Is Nothing OrElse cSession.CompanyData.Tables.Count = 0 OrElse cSession.CompanyData.Tables(0).Rows.Count = 0 Then Return ""
        Dim drCompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
        If Not drCompany.Table.Columns.Contains(sColumn) OrElse IsDBNull(drCompany(sColumn)) Then Return ""
        Return drCompany(sColumn).ToString.Trim
    End Function

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' Sending needs both an address and a subject. The body may be empty.
            If txtTo.Text.Trim = "" OrElse txtSubject.Text.Trim = "" Then
                MessageBox.Show("Please enter the address and the subject.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim sServer As String = CompanyValue("OutgoingServer")
            If sServer = "" OrElse From = "" Then
                MessageBox.Show("Outgoing mail server or e-mail sender is not provided.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim iPort As Integer = 0
            ' A missing or unparsable port leaves 0, which picks the constructor without a port.
            Integer.TryParse(CompanyValue("Port"), iPort)
            Using oClient As SmtpClient = If(iPort = 0, New SmtpClient(sServer), New SmtpClient(sServer, iPort))
                ' The sender's address doubles as the SMTP user name.
                oClient.Credentials = New System.Net.NetworkCredential(From, CompanyValue("PassWord"))
                ' With Option Compare Text this comparison ignores case, so "true" also turns SSL
                ' on.
                oClient.EnableSsl = (CompanyValue("bSSL") = "True")
                ' MailMessage takes a comma-separated list, so ";" separators typed by the user
                ' become ",". Several recipients then work either way.
                Using oMessage As New Net.Mail.MailMessage(From, txtTo.Text.Trim.Replace(";", ","))
                    If ReplyTo <> "" Then oMessage.ReplyToList.Add(ReplyTo)
                    If CcList.Trim <> "" Then oMessage.CC.Add(CcList.Replace(";", ","))
                    oMessage.Subject = txtSubject.Text
                    oMessage.Body = txtMessage.Text
                    oMessage.IsBodyHtml = chkHtml.Checked
                    oClient.Send(oMessage)
                End Using
            End Using
            ' Yes rather than OK marks a real send. Callers tell it apart from Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            ' A failed send shows the exception text, and the form stays open with what was typed.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
