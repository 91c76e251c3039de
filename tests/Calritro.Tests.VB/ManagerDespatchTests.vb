Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The manager window's despatch states (frmManager, opened as the main window's Management band
''' opens it, behind the licence check): the ticked row's despatch opens in the despatch screen
''' (frmDespatchN) on the stand-in's despatch DN51 of sale order SO41, and the collection
''' pending state's collect buttons record the ticked despatch as collected.
''' </summary>
Partial Public Class MainTests

    ''' <summary>Despatch pending: the despatch screen opens on the ticked order's despatch and shows it.</summary>
    <Fact>
    Public Sub DespatchPending_TheDespatchScreenShowsTheTickedOrdersDespatch()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(11, "btnWarehouse_DespatchPending_Despatch", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmDespatchN:", sShown)
        Assert.Contains("|DN51|", sShown)
        Assert.Contains("|SO41|", sShown)
        Assert.Contains("|Acme Ltd|", sShown)
    End Sub

    ''' <summary>Despatch pending: closing the despatch screen releases the order it locked on opening.</summary>
    <Fact>
    Public Sub DespatchPending_ClosingTheDespatchScreenReleasesTheOrder()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(11, "btnWarehouse_DespatchPending_Despatch", sLog, Nothing, "", Nothing, 0, Nothing, Sub(frm As Form) frm.Close())
        Assert.Empty(lstMessages)
        Assert.Contains("LockSaleOrderForDespatch SaleOrderID=41 EmployeeID=1 IsLockOrReleale=False ", sLog)
    End Sub

    ''' <summary>Despatch collection pending: the despatch screen opens on the ticked despatch.</summary>
    <Fact>
    Public Sub DespatchCollectionPending_TheDespatchScreenShowsTheTickedDespatch()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(16, "btnWarehouse_DespatchCollect", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmDespatchN:", sShown)
        Assert.Contains("|DN51|", sShown)
    End Sub

    ''' <summary>Despatch collection pending: another order's despatch (DN52, of SO45) opens with that order's customer and channel, and Collected saves it.</summary>
    <Fact>
    Public Sub DespatchCollectionPending_AnotherOrdersDespatchShowsItsOrderAndIsCollected()
        Dim sLog As String = Nothing, sHeader As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(16, "btnWarehouse_DespatchCollect", sLog, oOnScreen:=Sub(frm As Form)
                                                                                                                            sHeader = frm.Controls.Find("lblCustomer", True)(0).Text & "|" & frm.Controls.Find("lblChannel", True)(0).Text
                                                                                                                            Press(frm, "btnStatusCollect")
                                                                                                                            frm.Close()
                                                                                                                        End Sub, iRow:=1)
        Assert.Empty(lstMessages)
        Assert.Equal("Acme Ltd|External Call Centre", sHeader)
        Assert.Matches("SaleDespatchSaveByte bufIntegSaveByte=\S+ DespatchID=52 ", sLog)
    End Sub

    ''' <summary>
    ''' Despatch collection pending: the ticked despatch is sent as collected and its collection
    ''' notice data read (no mail server is set, so no mail goes).
    ''' </summary>
    <Fact>
    Public Sub DespatchCollectionPending_CollectSelectedRecordsTheTickedDespatch()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(16, "BtnCollectSelected", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("DespatchStatusUpdate DespatchStatusData=DataSet[tblDespatchByWarehouseStatus(1)]", sLog)
        Assert.Contains("DeapatchCollectionPendingEmailDataList DespatchID=51 SaleOrderID=41", sLog)
    End Sub

    ''' <summary>
    ''' Fulfilment despatch pending: the ticked order, not sent, is suspended (answered Yes), and the list
    ''' shows it suspended, as Mark as not sent reads it.
    ''' </summary>
    <Fact>
    Public Sub FulfilmentDespatchPending_SuspendListsTheOrderSuspended()
        Dim sLog As String = Nothing
        Dim tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(40, "btnSuspend", sLog, Nothing, "", Nothing, 0, tblListed)
        Assert.Equal({"Do you want to suspend selected sale order(s) to be sent to the supplier?"}, lstMessages)
        Assert.Contains("FulfillmentDespatchpendingUpdate strSaleOrderIds=41, strPoReferences= status=3 ", sLog)
        Assert.Equal(3, CInt(tblListed.Rows(0)("FulfillmentSupplierOrderStatusID")))
    End Sub

    ''' <summary>Fulfilment despatch pending: the ticked order sent to the supplier (SO48, on PO61) is cancelled (answered Yes), and the list shows it cancelled.</summary>
    <Fact>
    Public Sub FulfilmentDespatchPending_CancelCancelsTheSentOrder()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(40, "btnCancel", sLog, tblListed:=tblListed, iRow:=1)
        Assert.Equal({"Do you want to cancel the selected purchase order(s) sent to the supplier?"}, lstMessages)
        Assert.Contains("FulfillmentDespatchpendingUpdate strSaleOrderIds=48, strPoReferences=PO61, status=6 ", sLog)
        Assert.Equal(6, CInt(tblListed.Select("SaleOrderID = 48")(0)("FulfillmentSupplierOrderStatusID")))
    End Sub

    ''' <summary>Despatch collection pending: collect without e-mail sends the ticked despatch as collected.</summary>
    <Fact>
    Public Sub DespatchCollectionPending_CollectWithoutEmailRecordsTheTickedDespatch()
        Dim sLog As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(16, "btnCollectWithoutEmail", sLog)
        Assert.Empty(lstMessages)
        Assert.Contains("DespatchStatusUpdate DespatchStatusData=DataSet[tblDespatchByWarehouseStatus(1)]", sLog)
        Assert.DoesNotContain("DeapatchCollectionPendingEmailDataList", sLog)
    End Sub

    ''' <summary>
    ''' Despatch pending: batches picked for the despatch while the server cannot be reached; the
    ''' save fails, and its progress window is told to close.
    ''' </summary>
    <Fact>
    Public Sub DespatchPending_AFailedBatchDespatchClosesItsProgressWindow()
        Dim sLog As String = Nothing
        Dim bClosed As Boolean = False
        ClickOnManagerState(11, "btnWarehouse_DespatchPending_Despatch", sLog, oOnScreen:=Sub(frm As Form)
                                                                                               Dim tblBatch As New DataTable("tblBatch")
                                                                                               For Each sColumn As String In {"ProductID", "Qty", "SiteID", "DespatchDetailID", "EmployeeID"}
                                                                                                   tblBatch.Columns.Add(sColumn, GetType(Integer))
                                                                                               Next
                                                                                               tblBatch.Rows.Add(1, 1, 1, 1, 1)
                                                                                               Dim sUrl As String = Common.oWS.Url
                                                                                               Common.oWS.Url = "http://127.0.0.1:1/calritroservices/wsMain.asmx"
                                                                                               Assert.ThrowsAny(Of Exception)(Sub() CType(frm, callarel.frmDespatchN).SetBatchCollection = tblBatch)
                                                                                               Common.oWS.Url = sUrl
                                                                                               bClosed = callarel.mCommon.gbAbortPregressThread
                                                                                               callarel.mCommon.gbAbortPregressThread = True
                                                                                               frm.Close()
                                                                                           End Sub)
        Assert.True(bClosed)
    End Sub

    ''' <summary>Despatch pending: batches picked for a despatch whose save the server does not carry out are sent again by Save.</summary>
    <Fact>
    Public Sub DespatchPending_BatchesOfAFailedSaveAreSentAgainBySave()
        Dim sLog As String = Nothing
        ClickOnManagerState(11, "btnWarehouse_DespatchPending_Despatch", sLog, oOnData:=Sub(ds) ds.Tables("DespatchSaved").Rows(0)("Save") = False,
                            oOnScreen:=Sub(frm As Form)
                                           Dim tblBatch As New DataTable("tblBatch")
                                           For Each sColumn As String In {"ProductID", "Qty", "SiteID", "DespatchDetailID", "EmployeeID"}
                                               tblBatch.Columns.Add(sColumn, GetType(Integer))
                                           Next
                                           tblBatch.Rows.Add(1, 1, 1, 1, 1)
                                           CType(frm, callarel.frmDespatchN).SetBatchCollection = tblBatch
                                           Press(frm, "btnSave")
                                           frm.Close()
                                       End Sub)
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(sLog, "SaleDespatchSaveByte bufIntegSaveByte=\S*tblBatch\(1\)").Count)
    End Sub

    ''' <summary>Despatch pending: a despatch whose employee (77) the despatch lookups, loaded once a session, lack opens without an error.</summary>
    <Fact>
    Public Sub DespatchPending_ADespatchByAnEmployeeNotInTheLookupsOpens()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(11, "btnWarehouse_DespatchPending_Despatch", Nothing, sShown:=sShown, oOnData:=Sub(ds) ds.Tables("tblDespatch").Select("DespatchID = 51")(0)("EmployeeID") = 77)
        Assert.Empty(lstMessages)
        Assert.Contains("|DN51|", sShown)
    End Sub

    ''' <summary>Despatch collection pending: a delivered despatch opens view only: no save, scan or product buttons.</summary>
    <Fact>
    Public Sub DespatchCollectionPending_ADeliveredDespatchOpensViewOnly()
        Dim lstEnabled As New List(Of Boolean)
        ClickOnManagerState(16, "btnWarehouse_DespatchCollect", Nothing, oOnData:=Sub(ds) ds.Tables("tblDespatch").Select("DespatchID = 51")(0)("DespatchStatusID") = 7,
                            oOnScreen:=Sub(frm As Form)
                                           For Each sName As String In {"btnSave", "txtScan", "btnProductsSimple", "btnBatch"}
                                               lstEnabled.Add(frm.Controls.Find(sName, True)(0).Enabled)
                                           Next
                                           frm.Close()
                                       End Sub)
        Assert.Equal({False, False, False, False}, lstEnabled)
    End Sub

End Class
