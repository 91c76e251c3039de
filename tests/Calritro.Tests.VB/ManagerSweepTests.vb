Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Manager window actions mended in the survey of its states (frmManager, opened as the main
''' window's Management band opens it, behind the licence check), on the stand-in's own data
''' (data.xml).
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Dealer connections: the select button opens the ticked dealer's connections to export
    ''' (frmDealerConnectionDetails), read from the dealer's own server.
    ''' </summary>
    <Fact>
    Public Sub DealerConnections_SelectShowsTheTickedDealersConnections()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String)
        Dim sShown As String = ""
        Dim lstMessages As List(Of String) = ListOnManagerState(29, "btnDealerConnectionsSelect", sLog, tblListed, lstScreens,
                                                                Sub(oForm)
                                                                    Dim dv As DataView = CType(CType(oForm.Controls.Find("dgResult", True)(0), DataGridView).DataSource, DataView)
                                                                    sShown = oForm.Controls.Find("txtDealersName", True)(0).Text & "|" & String.Join(",", dv.Cast(Of DataRowView).Select(Function(r) CStr(r("PhoneNumber"))))
                                                                    oForm.Close()
                                                                End Sub)
        Assert.Empty(lstMessages)
        Assert.Equal({"frmDealerConnectionDetails"}, lstScreens)
        Assert.Contains("ConnectionDetailsForExporting NetworkID=0 iServiceProviderID=1 ", sLog)
        Assert.Equal("Dealer Two|07700900290", sShown)
    End Sub

End Class
