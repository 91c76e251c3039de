' Shows a note in a text box and, on OK, writes the edited text back to the same place it was read
' from: the form CalritroOwner refers to when it is a frmDealerReturnNew or frmManager, otherwise
' the default frmDealerReturn instance. OK is enabled only when the dialog is built for editing.
Option Strict On
Option Explicit On
Option Infer Off
Public Class frmDealerReturnNote
    Private mbEditNote As Boolean = False
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TypeOf CalritroOwner Is frmDealerReturnNew Then
            CType(CalritroOwner, frmDealerReturnNew).Note = txtNote.Text
        ElseIf TypeOf CalritroOwner Is frmManager Then
            CType(CalritroOwner, frmManager).RejectedNote = txtNote.Text
        Else
            ' Fallback when CalritroOwner is neither type, so the note goes to the default
            ' frmDealerReturn instance.
            frmDealerReturn.Note = txtNote.Text
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDealerReturnNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With mbEditNote False, OK stays disabled, so the dialog can only be closed with Cancel
        ' and no text is written back.
        If mbEditNote Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
        If TypeOf CalritroOwner Is frmDealerReturnNew Then
            txtNote.Text = CType(CalritroOwner, frmDealerReturnNew).Note
        ElseIf TypeOf CalritroOwner Is frmManager Then
            txtNote.Text = CType(CalritroOwner, frmManager).RejectedNote
        Else
            txtNote.Text = frmDealerReturn.Note
        End If
    End Sub

    Public Sub New(ByVal bEditNote As Boolean)
        InitializeComponent()
        mbEditNote = bEditNote
    End Sub

    ''' <summary>
    ''' The parameterless constructor always opens the dialog read-only.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mbEditNote = False
    End Sub
End Class
