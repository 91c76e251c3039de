' Turns an expected and a received quantity into a receive state code by comparing their sizes.
Option Explicit On

Imports System.Math
Imports Salestar.Model
Imports CallaRel.modProgressBar
Imports Salestar.Interfaces
Imports callarel.ModVariable
Imports Salestar.Model.BusinessEntities
Imports callarel.My.Resources
Partial Public Class frmDealerReturnReceive
    Inherits frmBase
    Private Function SetReceiveState(ByVal QtyExpected As Int32, ByVal QtyReceived As Int32) As Int32
        ' Signs are dropped so negative quantities compare the same way, e.g. expected -5 and
        ' received 3 give 1.
        QtyExpected = Math.Abs(QtyExpected)
        QtyReceived = Math.Abs(QtyReceived)
        If QtyExpected <> 0 Then
            If QtyReceived = 0 Then
                Return 0
            ElseIf QtyReceived < QtyExpected Then
                Return 1
            ElseIf QtyReceived = QtyExpected Then
                Return 2
            Else
                ' More received than expected gives -1; an expected quantity of zero drops through
                ' to 0.
                Return -1
            End If
        Else
        End If
        Return 0
    End Function
End Class
