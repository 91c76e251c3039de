Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's dealer returns pending receipt (state 44, frmManager opened as the main
''' window's Management band opens it, behind the licence check), on the stand-in's own data (data.xml).
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Dealer returns to receive: Receive opens the receive screen on the ticked return, read from
    ''' DealerReturnDeatailSelectWithDealerInfo: its dealer, GRA and RO numbers, and none of its one
    ''' returned item received yet, with no error box.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnReceivePending_ReceiveOpensTheReturn()
        Dim sLog As String = Nothing
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(44, "btnDealerReturnReceive", sLog, Nothing, "", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("DealerReturnDeatailSelectWithDealerInfo iDealerReturnID=1 ", sLog)
        Assert.Contains("frmDealerReturnReceiveNew:", sShown)
        Assert.Contains("|0/1|", sShown)
        Assert.Contains("|Dealer One|DR1|SO1|", sShown)
    End Sub

End Class
