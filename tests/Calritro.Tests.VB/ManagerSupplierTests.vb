Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's supplier states (frmManager, opened as the main window's Management band
''' opens it, behind the licence check): the supplier credit note and the GRN open on the ticked row
''' with no error box.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Supplier credit notes pending: the credit note screen opens as a new note of the ticked row's
    ''' supplier (SupplierCreditNoteSelect answering its header, details and returned items).
    ''' </summary>
    <Fact>
    Public Sub SupplierCreditNotePending_CreditNoteOpensForTheTickedSupplier()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(14, "btnAccounts_SupplierCreditNotePending_CreditNote", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmSupplierCreditNote:", sShown)
        Assert.Contains("|Main supplier|", sShown)
    End Sub

    ''' <summary>
    ''' Supplier credit notes pending: on the new note the user credits the returned item in full,
    ''' gives a reference and completes it; the stand-in receives the note with its line, and the
    ''' note read back from it shows as completed.
    ''' </summary>
    <Fact>
    Public Sub SupplierCreditNotePending_TheCreditedNoteIsCompleted()
        Dim oNote As Timer = WhenOpen("frmSupplierCreditNote", Sub(frmNote)
                                                                  Dim dv As DataView = CType(CType(frmNote.Controls.Find("dgvDetails", True)(0), DataGridView).DataSource, DataView)
                                                                  dv(0)("bSelect") = True
                                                                  dv(0)("CreditedQuantity") = dv(0)("ExpectedQuantity")
                                                                  dv(0)("CreditedAmount") = dv(0)("ExpectedAmount")
                                                                  dv(0).EndEdit()
                                                                  frmNote.Controls.Find("txtReference", True)(0).Text = "SCN1"
                                                                  CType(frmNote.Controls.Find("btnComplete", True)(0), Button).PerformClick()
                                                              End Sub)
        Try
            Dim sLog As String = Nothing
            Dim sShown As String = Nothing
            Dim lstMessages As List(Of String) = ClickOnManagerState(14, "btnAccounts_SupplierCreditNotePending_CreditNote", sLog, Nothing, "", sShown)
            Assert.Equal({"Successfully updated."}, lstMessages)
            Assert.Contains("SupplierCreditNoteReferenceValidation sReference=SCN1 ", sLog)
            Assert.Contains("SupplierCreditNoteSave dsChanges=DataSet[tblSupplierCreditNote(1),tblSupplierCreditNoteDetail(1)]", sLog)
            Assert.Contains("SupplierCreditNoteSelect SupplierCredtiNoteID=1 ", sLog)
            Assert.Contains("frmSupplierCreditNote:supplier credit note||Completed|", sShown)
        Finally
            oNote.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' POs pending supplier delivery: the Grn button (shown in this state alone) receives the ticked
    ''' order in a new GRN, which shows the order's reference, supplier and status.
    ''' </summary>
    <Fact>
    Public Sub POSupplierDeliveryPending_GrnShowsTheTickedOrder()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(19, "btnWarehouse_GRN", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmGRN:", sShown)
        Assert.Contains("|Created|PO61|Main supplier|", sShown)
    End Sub

    ''' <summary>
    ''' Supplier credit notes pending: on the new note the user ticks Select All; the returned item is
    ''' credited in full, so the note's total shows its expected amount (9.00) rather than nothing.
    ''' </summary>
    <Fact>
    Public Sub SupplierCreditNotePending_SelectAllCreditsTheReturnedItemsInFull()
        Dim oNote As Timer = WhenOpen("frmSupplierCreditNote", Sub(frmNote)
                                                                  Dim dv As DataView = CType(CType(frmNote.Controls.Find("dgvDetails", True)(0), DataGridView).DataSource, DataView)
                                                                  If dv.Count = 0 Then Throw New InvalidOperationException("not filled yet")
                                                                  CType(frmNote.Controls.Find("chkCheckAll", True)(0), CheckBox).Checked = True
                                                              End Sub)
        Try
            Dim sShown As String = Nothing
            Dim lstMessages As List(Of String) = OpenScreenFromManagerState(14, "btnAccounts_SupplierCreditNotePending_CreditNote", sShown)
            Assert.Empty(lstMessages)
            Assert.Contains("frmSupplierCreditNote:", sShown)
            Assert.Contains("9.00|", sShown)
        Finally
            oNote.Dispose()
        End Try
    End Sub

End Class
