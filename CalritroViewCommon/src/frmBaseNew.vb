Option Compare Text

''' <summary>
''' A base form with a header band (pnlHead) that shows the form's title (lblTitle); callarel's
''' frmBaseNew sets the title at Load.
''' </summary>
Public Class frmBaseNew
    Inherits frmBase

    Protected Friend WithEvents pnlHead As Panel
    Protected Friend WithEvents lblTitle As Label

    Public Sub New()
        MyBase.New()
        AddHeader()
    End Sub

    Public Sub New(ByVal isBuffered As Boolean)
        MyBase.New(isBuffered)
        AddHeader()
    End Sub

    Private Sub AddHeader()
        pnlHead = New Panel With {.Dock = DockStyle.Top, .Height = 33, .BackColor = Color.Transparent, .Name = "pnlHead"}
        lblTitle = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("Tahoma", 10.0!, FontStyle.Bold), .BackColor = Color.Transparent, .Name = "lblTitle"}
        pnlHead.Controls.Add(lblTitle)
        Me.Controls.Add(pnlHead)
    End Sub
End Class
