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

    ''' <summary>
    ''' Dealer returns to receive: the receive screen's Supplier Product Code column shows the code the
    ''' dealer gave the returned item, not our own product code again.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnReceivePending_TheSupplierProductCodeIsTheDealers()
        Dim sLog As String = Nothing, sCode As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(44, "btnDealerReturnReceive", sLog,
                                                                 oOnScreen:=Sub(oForm)
                                                                                Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvDealerReturnReceive", True)(0), DataGridView)
                                                                                sCode = Convert.ToString(dgv.Rows(0).Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = "Supplier Product Code").Index).Value)
                                                                                oForm.Close()
                                                                            End Sub,
                                                                 oOnData:=Sub(ds) ds.Tables("tblDealerReturnDetail44").Columns.Add("DealerProductCode").Table.Rows(0)("DealerProductCode") = "DP1")
        Assert.Empty(lstMessages)
        Assert.Equal("DP1", sCode)
    End Sub

    ''' <summary>
    ''' Dealer returns to receive: on the receive screen Receive All takes the returned item into the
    ''' default return location and Complete saves the receipt with its credit note
    ''' (DealerReturnSaleOrderSaveWithTransactionByte, completed, with the invoice), after which the
    ''' screen shows the return completed.
    ''' </summary>
    <Fact>
    Public Sub Manager_DealerReturnReceivePending_ReceiveAllAndCompleteSavesTheReceipt()
        Dim sLog As String = Nothing, sStatus As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(44, "btnDealerReturnReceive", sLog, Nothing, "", Nothing, 0, Nothing,
                                                                 Sub(oForm)
                                                                     CType(oForm.Controls.Find("btnReceiveAll", True)(0), Button).PerformClick()
                                                                     ' Saved first, the return reopens from the save's answer with what it received.
                                                                     CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                     CType(oForm.Controls.Find("btnComplete", True)(0), Button).PerformClick()
                                                                     sStatus = oForm.Controls.Find("lblStatus", True)(0).Text
                                                                     oForm.Close()
                                                                 End Sub)
        Assert.Equal({"All items will be receive to Shop Floor.", "Saved successfully.", "Once completed you cannot make changes to this record. " & vbNewLine & "Do you wish to proceed?",
                      "Do you want to print credit note ?", "Saved successfully."}, lstMessages)
        Assert.Contains("DealerReturnSaleOrderSaveWithTransactionByte Temporary=byte[", sLog)
        Assert.Contains(" bDealerReturnSaleOrderSaveWithTransactionByte=True IscompleteInvoice=True ", sLog)
        Assert.Equal("Completed", sStatus)
    End Sub

End Class
