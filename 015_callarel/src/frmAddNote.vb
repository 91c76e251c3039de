' A fixed-size note dialog: OK writes the trimmed text into a field of CalritroOwner found by
' reflection, and Cancel closes through CancelButton.
Option Compare Text

''' <summary>
''' Asks for a note. OK hands the text to the form that opened it (its sNote, or frmDealer's
''' sNNote), which adds it to its notes, and closes with DialogResult OK.
''' </summary>
Public Class frmAddNote
    Inherits frmBase

    Friend WithEvents txtNote As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "Add note"
        Me.ClientSize = New Size(420, 230)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        txtNote.Multiline = True
        txtNote.ScrollBars = ScrollBars.Vertical
        txtNote.SetBounds(8, 8, 404, 176)
        btnOK.Text = "OK"
        btnOK.SetBounds(256, 194, 75, 26)
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(337, 194, 75, 26)
        ' Because btnCancel carries DialogResult.Cancel and is the form's CancelButton, both a
        ' click and the Escape key close the dialog without a handler.
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {txtNote, btnOK, btnCancel})
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Text of only spaces counts as empty, and the dialog stays open.
        If txtNote.Text.Trim = "" Then
            MessageBox.Show("Please enter a note.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' With no owner, or an owner lacking both fields, OK still answers DialogResult.OK, but
        ' the text is stored nowhere.
        If Not CalritroOwner Is Nothing Then
            Dim oField As Reflection.FieldInfo = Nothing
            ' sNote is tried before sNNote, and the first match wins. Case is ignored, and private
            ' fields are found too.
            For Each sName As String In New String() {"sNote", "sNNote"}
                oField = CalritroOwner.GetType().GetField(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not oField Is Nothing Then Exit For
            Next
            If Not oField Is Nothing Then oField.SetValue(CalritroOwner, txtNote.Text.Trim)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
