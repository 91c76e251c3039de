Option Compare Text

Imports System.Reflection

''' <summary>
''' The purchasing jobs as the main window opens them, on the stand-in's shipped data, signed in as frmLogin leaves the session.
''' </summary>
Public Class PurchasingJobsTests

    <Fact>
    Public Sub GeneratePO_AScannedProductIsOrderedForEachSiteOfItsSuggestion()
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' As the main window's Generate PO button opens it (frmMain.18).
                                         Using frm As New callarel.frmGlobalPurchaseOrder()
                                             frm.Show()
                                             Application.DoEvents()
                                             Member(Of TextBox)(frm, "txtScanItem").Text = "CHG1"
                                             ' The scanner's Enter.
                                             frm.GetType().GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.Enter)})
                                             Application.DoEvents()
                                             ' The charger's row and its site's row, 5 suggested at 4.00.
                                             Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                                             Assert.Equal(2, dgv.Rows.Count)
                                             Assert.Equal("CHG1", CStr(dgv.Rows(0).Cells("ProductCode").Value))
                                             Assert.Equal(5, CInt(dgv.Rows(0).Cells("PurchaseQty").Value))
                                             Member(Of Button)(frm, "btnGeneratePO").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         Assert.Contains("GlobalPurchaseOrderScanItemDetailList ProductBarCode=CHG1", oLog.ToString())
                                         Assert.Contains("GlobalPurchaseOrderpdate dsGlobalPo=DataSet[PurchaseOrder(1),PurchaseOrderDetail(1),", oLog.ToString())
                                         Assert.DoesNotContain(lstMessages, Function(s) s.Contains("not found") OrElse s.Contains("overflow") OrElse s.Contains("does not belong"))
                                     End Sub)
    End Sub

End Class
