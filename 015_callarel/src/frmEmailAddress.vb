Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The addresses, subject and message of a document the dealer screen e-mails (a self bill,
''' invoice, credit note or remittance advice) when no e-mail template is set up. Send hands them
''' to the dealer screen, which then sends the document; Cancel sends nothing.
''' </summary>
Public Class frmEmailAddress
    Inherits frmBase

    Friend WithEvents txtTo As TextBox
    Friend WithEvents txtCC As TextBox
    Friend WithEvents txtSubject As TextBox
    Friend WithEvents txtMessage As TextBox
    Friend WithEvents btnSend As Button
    Friend WithEvents btnCancel As Button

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
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(418, 324), .Width = 90, .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {txtTo, txtCC, txtSubject, txtMessage, btnSend, btnCancel})
        CancelButton = btnCancel
    End Sub

    ''' <summary>The dealer's address for self bills and statements, offered as the recipient.</summary>
    Public WriteOnly Property SelfBillSendAddress() As String
        Set(ByVal value As String)
            txtTo.Text = value & ""
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return txtSubject.Text
        End Get
        Set(ByVal value As String)
            txtSubject.Text = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return txtMessage.Text
        End Get
        Set(ByVal value As String)
            txtMessage.Text = value
        End Set
    End Property

    ''' <summary>A recipient is required; the addresses, subject and message go to the dealer screen.</summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        If txtTo.Text.Trim = "" Then
            mCommon.MsgBox("Please enter the e-mail address.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        If TypeOf CalritroOwner Is frmDealer Then
            With CType(CalritroOwner, frmDealer)
                .EmailAdd = txtTo.Text.Trim
                .EmailAddCC = txtCC.Text.Split(New Char() {";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim).ToArray()
                .Subject = txtSubject.Text
                .Message = txtMessage.Text
            End With
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
