' Shows a read-only note in a fixed-size dialog with a Close button. The caller sets Title and
' Note before showing the form. Escape and Close both shut the form with a Cancel result.
Option Compare Text

''' <summary>
''' Shows a note read-only under a title (the lead's activity notes, the B2B connect validation
''' errors).
''' </summary>
Public Class frmNoteViewer
    Inherits frmBase

    Private WithEvents rtbNote As New RichTextBox
    Private WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        rtbNote.Dock = DockStyle.Fill
        rtbNote.ReadOnly = True
        rtbNote.BackColor = SystemColors.Window
        btnClose.Text = TranslateText("Close", "")
        btnClose.Size = New Size(90, 30)
        btnClose.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ' The Location is worked out from the panel's width before it is docked (the default 200),
        ' which puts the button at 200 - 90 - 8 = 102. The right anchor then keeps that 8-pixel
        ' gap as the docked panel widens.
        btnClose.Location = New Point(pnlButtons.Width - btnClose.Width - 8, 7)
        btnClose.DialogResult = DialogResult.Cancel
        pnlButtons.Controls.Add(btnClose)
        ' The note box is added before the bottom panel. Docking lays out the later-added bottom
        ' panel first, so the note fills only the space left above it.
        Me.Controls.Add(rtbNote)
        Me.Controls.Add(pnlButtons)
        Me.CancelButton = btnClose
        Me.ClientSize = New Size(600, 420)
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.Padding = New Padding(10)
    End Sub

    ''' <summary>The window's caption.</summary>
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>The note shown.</summary>
    Public Property Note() As String
        Get
            Return rtbNote.Text
        End Get
        Set(ByVal value As String)
            rtbNote.Text = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
