Imports Calritro.View.Common.mCommon

''' <summary>
''' The stage of a repair order whose item the customer does not bring in: the notes that say why.
''' </summary>
Public Class ItemNotExpected
    Inherits UserControl

    Public txtNotes As New TextBox With {.Multiline = True, .Location = New Point(120, 6), .Size = New Size(500, 40)}

    Public Sub New()
        Size = New Size(636, 52)
        Controls.Add(New Label With {.Text = TranslateText("Notes", ""), .AutoSize = True, .Location = New Point(6, 9)})
        Controls.Add(txtNotes)
    End Sub
End Class
