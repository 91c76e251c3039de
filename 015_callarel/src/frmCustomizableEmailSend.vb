' Collects the addresses, subject and body of a document e-mail and returns them to the caller; no
' mail is sent here. The caller sets the write-only inputs before showing the form. Load then
' fills the subject and message from Reference, EffectiveDate, MainPerson and the signed-in user,
' but only where those boxes are still blank. Send requires a To address, sets IsComplete and
' closes with OK. Cancel or Escape closes with IsComplete still False, so IsComplete tells the
' caller whether the read-only outputs were confirmed.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The e-mail of a document sent on the site's e-mail template (EmailType): the recipient, copies,
''' subject and message, with the template's greeting to MainPerson and the document's Reference.
''' Send completes it (IsComplete) and the caller reads the addresses, subject and message.
''' </summary>
Public Class frmCustomizableEmailSend
    Inherits frmBase

    Friend WithEvents txtTo As TextBox
    Friend WithEvents txtCC As TextBox
    Friend WithEvents txtSubject As TextBox
    Friend WithEvents txtMessage As TextBox
    Friend WithEvents btnSend As Button
    Friend WithEvents btnCancel As Button

    Private mbComplete As Boolean
    Private msMainPerson As String = ""
    Private msReference As String = ""

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("e-mail")
        ClientSize = New Size(520, 360)
        Dim y As Integer = 12
        For Each sLabel As String In {"To:", "CC:", "Subject:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        txtTo = New TextBox With {.Name = "txtTo", .Location = New Point(90, 12), .Width = 418}
        txtCC = New TextBox With {.Name = "txtCC", .Location = New Point(90, 42), .Width = 418}
        txtSubject = New TextBox With {.Name = "txtSubject", .Location = New Point(90, 72), .Width = 418}
        txtMessage = New TextBox With {.Name = "txtMessage", .Location = New Point(12, 104), .Size = New Size(496, 210), .Multiline = True, .ScrollBars = ScrollBars.Vertical}
        btnSend = New Button With {.Name = "btnSend", .Text = mCommon.TranslateText("Send"), .Location = New Point(318, 324), .Width = 90}
        ' Setting DialogResult on the button makes a click close the modal form with Cancel
        ' without any handler.
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(418, 324), .Width = 90, .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {txtTo, txtCC, txtSubject, txtMessage, btnSend, btnCancel})
        CancelButton = btnCancel
    End Sub

    Public WriteOnly Property SendAddress() As String
        Set(ByVal value As String)
            ' Concatenating "" turns Nothing into an empty string, so the box never holds Nothing;
            ' MainPerson and Reference do the same.
            txtTo.Text = value & ""
        End Set
    End Property

    ''' <summary>The e-mail template type (the server's e-mail types, e.g. 7 invoice, 9 credit note).</summary>
    Public Property EmailType() As Integer

    Public WriteOnly Property MainPerson() As String
        Set(ByVal value As String)
            msMainPerson = value & ""
        End Set
    End Property

    Public WriteOnly Property Reference() As String
        Set(ByVal value As String)
            msReference = value & ""
        End Set
    End Property

    Public Property EffectiveDate() As Date

    ''' <summary>The document's data the template fills in (invoices and credit notes).</summary>
    Public Property EmailData() As DataSet

    Public ReadOnly Property IsComplete() As Boolean
        Get
            Return mbComplete
        End Get
    End Property

    Public ReadOnly Property EmailSendAdd() As String
        Get
            Return txtTo.Text.Trim
        End Get
    End Property

    Public ReadOnly Property EmailSendAddCC() As String()
        Get
            ' The text is split on semicolons and commas, and empty pieces are dropped before
            ' trimming. So "a@x; b@y;" gives {"a@x", "b@y"}, but "a@x; ,b@y" gives {"a@x", "",
            ' "b@y"}, because the single space survives the split and is then trimmed to empty.
            Return txtCC.Text.Split(New Char() {";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim).ToArray()
        End Get
    End Property

    Public ReadOnly Property Subject() As String
        Get
            ' Subject and Message are returned as typed, untrimmed, unlike the To address.
            Return txtSubject.Text
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return txtMessage.Text
        End Get
    End Property

    Private Sub frmCustomizableEmailSend_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' An unset EffectiveDate (Date.MinValue) gives the reference alone; otherwise " - " and
        ' the date as two-digit day, abbreviated month and four-digit year are appended.
        If txtSubject.Text = "" Then txtSubject.Text = msReference & If(EffectiveDate = Date.MinValue, "", " - " & Format(EffectiveDate, "dd/MMM/yyyy"))
        ' The body is a greeting to MainPerson, a line naming the reference as attached, and a
        ' sign-off with the user's full name, with blank lines between them. An unset MainPerson
        ' leaves "Dear ,".
        If txtMessage.Text = "" Then txtMessage.Text = mCommon.TranslateText("Dear") & " " & msMainPerson & "," & vbCrLf & vbCrLf & mCommon.TranslateText("Please see attached") & " " & msReference & "." & vbCrLf & vbCrLf & mCommon.TranslateText("Regards,") & vbCrLf & cSession.UserFullName
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        ' A To box that is blank or only spaces is refused and the form stays open; CC and the
        ' address format are not checked.
        If txtTo.Text.Trim = "" Then
            mCommon.MsgBox("Please enter the e-mail address.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ' This is the only place mbComplete becomes True, so any other way of closing leaves
        ' IsComplete False.
        mbComplete = True
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
