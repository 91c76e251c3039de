Imports Calritro.View.Common.mCommon

''' <summary>
''' One outcome of a repair (repaired, or not repairable): its note and the location the item
''' moves to.
''' </summary>
Public Class ItemRepair
    Inherits UserControl

    Public WithEvents ucItemLocation As New ItemLocation With {.Location = New Point(2, 3), .Size = New Size(636, 30)}
    Public txtRepairNote As New TextBox With {.Multiline = True, .Location = New Point(120, 38), .Size = New Size(500, 40)}

    Public Sub New()
        Size = New Size(640, 84)
        Controls.Add(ucItemLocation)
        Controls.Add(New Label With {.Text = TranslateText("Repair note", ""), .AutoSize = True, .Location = New Point(6, 41)})
        Controls.Add(txtRepairNote)
    End Sub
End Class
