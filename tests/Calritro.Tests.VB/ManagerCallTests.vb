Option Compare Text

Imports System.Windows.Forms

''' <summary>
''' The manager window's calls without audio clips state (frmManager, opened as the main window's
''' Management band opens it, behind the licence check): its Call view button opens the listed call.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Calls without audio clips: the listed call opens in the call view with its call result; its
    ''' unallocated audio clip, shown with the unallocated ones, is ticked as allocated and saved.
    ''' </summary>
    <Fact>
    Public Sub CallsWithoutAudioClips_TheCallsAudioClipIsAllocated()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String)
        Dim sCallResult As String = Nothing
        Dim lstMessages As List(Of String) = ListOnManagerState(36, "btnCallView", sLog, tblListed, lstScreens,
                                                                Sub(oForm)
                                                                    sCallResult = oForm.Controls.Find("cbCallResult", True)(0).Text
                                                                    CType(oForm.Controls.Find("chkAhowAllocated", True)(0), CheckBox).Checked = True
                                                                    Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvCallView", True)(0), DataGridView)
                                                                    Dim drvClip As DataRowView = CType(dgv.DataSource, DataView)(0)
                                                                    drvClip("bAlocated") = 1
                                                                    drvClip.EndEdit()
                                                                    CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                    oForm.Close()
                                                                End Sub)
        Assert.Equal({"frmCallView"}, lstScreens)
        Assert.Equal("Call back", sCallResult)
        Assert.Equal({"successfully saved."}, lstMessages)
        Assert.Contains("CallViewUpdate dsChanges=DataSet[tblCallResult(0),tblCallType(0),tblCall(0),tblCustomerCommunicationHistory(1)]", sLog)
    End Sub

End Class
