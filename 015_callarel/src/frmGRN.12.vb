' Handles part of the goods received note form: stepping through the product grid, setting up the
' navigation buttons, checking invoice fields, enabling receipt from a file, and recording
' receipts and rejections of non-trackable items. Receipts and rejections both work on the dataset
' mdsReceivableProduct, reading a product row from tblProductList and creating or updating the
' matching tblGRNDetail row found by PurchaseOrderDetailID. ReceiveNonTrackableItem sends any
' over-received quantity through RejectNonTrackableItem, then updates product totals, inventory,
' outstanding quantities and the grid colours. The two share the form fields
' iOverReceivesToReturnPool, bNTFullyReceived and sNTFullyReceivedMsg. Option Compare Text makes
' string comparisons such as the blank-reference check case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.model
Imports Calritro.Entities
Imports System.Web.HttpUtility
Imports Microsoft.Office.Interop
Imports Calritro.PDFGenarator

Partial Public Class frmGRN
    Inherits callarel.frmBase

#Region " Private Declarations "

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Moves mbsProducts and the grid selection down one row and returns that row's ProductID, or
    ''' -1 on the last row. For example, with 3 rows at Position 1 it selects row 2 and returns its
    ''' ProductID, and at Position 2 it returns -1. The limit comes from the grid's row count, so
    ''' the grid and mbsProducts must list the same rows. After an exception the function returns 0.
    ''' </summary>
    Public Function SelectNextRowOfProductGrid() As Integer
        Try
            If mbsProducts.Position < (dgvDetails.Rows.Count - 1) Then
                dgvDetails.Rows(mbsProducts.Position + 1).Selected = True
                mbsProducts.Position = mbsProducts.Position + 1
                Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)
                ' Current is read after Position changes, so it is the newly selected row.
                Dim row As DataRowView = mbsProducts.Current
                Return row("ProductID")
            Else
                Return -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Moves up one row and returns that row's ProductID, or -1 at Position 0, by the same rules as
    ''' SelectNextRowOfProductGrid.
    ''' </summary>
    Public Function SelectPreviousRowOfProductGrid() As Integer
        Try
            If mbsProducts.Position > 0 Then
                dgvDetails.Rows(mbsProducts.Position - 1).Selected = True
                mbsProducts.Position = mbsProducts.Position - 1
                Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)
                Dim row As DataRowView = mbsProducts.Current
                Return row("ProductID")
            Else
                Return -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Each Tag is set before btnNavNext_Click is called directly with no sender. In the
    ''' non-invoice case the labels become "&lt;&lt; Notes" and "Advanced &gt;&gt;" only after that
    ''' call, which runs while the Tag is still "Main &gt;&gt;".
    ''' </summary>
    Private Sub SetNavigationbuttons()
        Try
            If mbIsInvoice = True Then
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Invoice >>", "")
                btnNavNext.Tag = "Invoice >>"
                btnNavNext_Click(Nothing, Nothing)
            Else
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Main >>", "")
                btnNavNext.Tag = "Main >>"
                btnNavNext_Click(Nothing, Nothing)
                btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText(" << Notes", "")
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                btnNavPrevious.Tag = " << Notes"
                btnNavNext.Tag = "Advanced >>"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A zero paid amount is refused only when the total is non-zero. Val reads the leading number,
    ''' so non-numeric text counts as 0. Example: paid "0" and total "12.50" fails, while paid "0"
    ''' and total "0" goes on to the reference check. After an exception the function returns False.
    ''' </summary>
    Private Function ValidateInvoiceData() As Boolean
        Try
            Dim bValidate As Boolean
            If Val(txtPaidAmount.Text) = 0 And Val(txtTotalAmount.Text) <> 0 Then
                MessageBox.Show("Payment amount cannot be zero.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bValidate = False
            ElseIf txtInvoiceRef.Text.Trim = "" Then
                MessageBox.Show("Invoice reference cannot be blank.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bValidate = False
            Else
                bValidate = True
            End If
            Return bValidate
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Receipt from a file is enabled only when tblProductList has at least one row with bTrackable
    ''' true and btnReceiveProducts is enabled. An empty grid enables it regardless. Errors are
    ''' rethrown to the caller rather than shown.
    ''' </summary>
    Private Sub EnableReceiveFromFile()
        Try
            Dim bEnableReceiveFromfile As Boolean = False
            If Not mdsReceivableProduct Is Nothing AndAlso Not mdsReceivableProduct.Tables("tblProductList") Is Nothing Then
                If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then
                    If mdsReceivableProduct.Tables("tblProductList").Select("bTrackable=true").Length > 0 Then
                        If btnReceiveProducts.Enabled Then
                            bEnableReceiveFromfile = True
                        End If
                    End If
                End If
            End If
            btnReceiveFromFile.Enabled = bEnableReceiveFromfile
            If dgvDetails.RowCount = 0 Then
                btnReceiveFromFile.Enabled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adds iReceivedQTY of a non-trackable product to this GRN. A negative iLocationID or
    ''' dProductPrice means that field is left unchanged. Returns True on success and False after
    ''' any exception, which is shown as a message.
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, _
                                            ByVal dProductPrice As Decimal, _
                                            ByVal iLocationID As Integer, _
                                            ByVal iProductID As Integer) As Boolean
        Try

            ' Cleared first so a caller reading bNTFullyReceived sees only the result of this
            ' call.
            bNTFullyReceived = False

            Dim iOverReceivesQty As Integer
            Dim bIsOverReceived As Boolean
            Dim sOverReceiveMsg As String
            Dim iID As Integer
            ' A positive iProductID is used directly when the grid has no current row. Otherwise a
            ' negative iProductID takes the ProductID from the grid's current row, for example -1
            ' with a row selected. Any other value is used as given.
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                iID = iProductID
            Else
                Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)
                Dim row As DataRowView = cm.Current
                If iProductID < 0 Then
                    iID = row("ProductID")
                Else
                    iID = iProductID
                End If

            End If
            Dim drProduct As DataRow
            Dim iPODetailID As Integer
            ' If no product matches, indexing (0) throws; the Catch shows the error and the
            ' function returns False.
            drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iID)(0)
            iPODetailID = drProduct("PurchaseOrderDetailID")
            Dim drGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' Products with bNotInPO equal to 1 skip the over-receive handling.
            If drProduct("bNotInPO") <> 1 Then
                sOverReceiveMsg = "You are receiving more than the outstanding quantity." & ControlChars.NewLine & "Do you want to add over receives to retun pool?"
                bIsOverReceived = False
                Dim iOutStandingQty As Integer = drProduct("QTYOutstanding")
                ' iOverReceivesToReturnPool holds 0 when the user has not been asked, 1 after Yes
                ' and 2 after No. The question is asked once and the answer is reused on later
                ' calls. With nothing outstanding, the whole received quantity counts as
                ' over-received. The caller's iProductID is passed on, so RejectNonTrackableItem
                ' resolves the product by the same rule.
                If iOutStandingQty = 0 Then
                    If iOverReceivesToReturnPool = 0 Then
                        If MessageBox.Show(sOverReceiveMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            iOverReceivesToReturnPool = 1
                            RejectNonTrackableItem(iReceivedQTY, iProductID, True)
                            iOverReceivesQty = iReceivedQTY
                            bIsOverReceived = True
                        Else
                            iOverReceivesToReturnPool = 2
                        End If
                    ElseIf iOverReceivesToReturnPool = 1 Then
                        RejectNonTrackableItem(iReceivedQTY, iProductID, True)
                        iOverReceivesQty = iReceivedQTY
                        bIsOverReceived = True
                    End If
                ElseIf (iOutStandingQty - iReceivedQTY) < 0 Then
                    Dim iOverReceivesQty1 As Integer = iReceivedQTY - iOutStandingQty
                    If iOverReceivesToReturnPool = 0 Then
                        If MessageBox.Show(sOverReceiveMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            iOverReceivesToReturnPool = 1
                            RejectNonTrackableItem(iOverReceivesQty1, iProductID, True)
                            iOverReceivesQty = iOverReceivesQty1
                            bIsOverReceived = True
                        Else
                            iOverReceivesToReturnPool = 2
                        End If
                    ElseIf iOverReceivesToReturnPool = 1 Then
                        RejectNonTrackableItem(iOverReceivesQty1, iProductID, True)
                        iOverReceivesQty = iOverReceivesQty1
                        bIsOverReceived = True
                    End If
                End If
            End If
            Dim iDefaultContainerID As Integer
            ' A container is looked up only in bin/bulk mode; an ID of 0 is stored as DBNull.
            If mbExpandBinBulk Then
                iDefaultContainerID = GetDefaultContainerID(iPODetailID, iID)
            End If

            ' Selected again because RejectNonTrackableItem may have just added a tblGRNDetail row
            ' for this purchase order detail, which would make the earlier result stale.
            drGRN = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' With no GRN row for this purchase order detail yet, one is created holding the
            ' received quantity.
            If drGRN.Length = 0 Then
                Dim drNewGRN As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow()
                With drNewGRN
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    If iLocationID >= 0 Then
                        .Item("StoreLocationID") = iLocationID
                    End If
                    .Item("QtyReceived") = iReceivedQTY
                    .Item("bTrackable") = drProduct("bTrackable")
                    .Item("Note") = ""
                    If dProductPrice >= 0 Then
                        .Item("ProductPrice") = dProductPrice
                    End If
                    If mbExpandBinBulk Then
                        .Item("StoreContainerID") = IIf(iDefaultContainerID = 0, DBNull.Value, iDefaultContainerID)
                    End If
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewGRN)
                End With
            Else
                With drGRN(0)
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' QtyReceived accumulates across calls, with null treated as 0. For example,
                    ' an existing 4 plus 3 gives 7.
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + iReceivedQTY
                    .Item("Note") = ""
                    If iLocationID >= 0 Then
                        .Item("StoreLocationID") = iLocationID
                    End If
                    If dProductPrice >= 0 Then
                        .Item("ProductPrice") = dProductPrice
                    End If
                    If mbExpandBinBulk Then
                        .Item("StoreContainerID") = IIf(iDefaultContainerID = 0, DBNull.Value, iDefaultContainerID)
                    End If
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                End With
            End If


            ' Product totals grow by the full received quantity, including any over-received part.
            drProduct("QTYReceived") += iReceivedQTY
            drProduct("TotalReceived") += iReceivedQTY
            If dProductPrice >= 0 Then
                drProduct("ProductPrice") = dProductPrice
            End If
            ' The over-received share and flag are passed with the full quantity so the inventory
            ' update can tell the two apart.
            UpdateInventory(drProduct("ProductID"), iLocationID, False, iReceivedQTY, iOverReceivesQty, iPODetailID, bIsOverReceived)
            UpdateInventoryAudit(drProduct("ProductID"), iLocationID, iReceivedQTY, "Received")

            ' Outstanding quantities are recalculated only after the totals have changed.
            CalculateOutstanding(drProduct)

            ' Only an exact match with OrderQuantity counts as fully received. From the GRN form
            ' the message is shown at once; otherwise it is left in bNTFullyReceived and
            ' sNTFullyReceivedMsg for the caller.
            If drProduct("TotalReceived") = drProduct("OrderQuantity") Then
                If bFromGRNForm Then
                    MessageBox.Show(drProduct("ProductName") & " fully received.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    bNTFullyReceived = True
                    sNTFullyReceivedMsg = drProduct("ProductName") & " fully received."
                End If
            End If

            ColourGridRows()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Records iRejectedQTY of a non-trackable product as rejected in this GRN and moves it to
    ''' iDefaultReturnLocationID. With bIsOverReceived set, the received-quantity limits are skipped
    ''' and a GRN row may be created. Returns False when a check fails or an exception is shown.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean
        Try
            bNTFullyReceived = False
            Dim iID As Integer
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                iID = iProductID
            Else
                Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)
                Dim row As DataRowView = cm.Current
                If iProductID < 0 Then
                    iID = row("ProductID")
                Else
                    iID = iProductID
                End If
            End If

            ' A reject stops here when CheckDefaultReturnLocation fails, because the rejected
            ' stock is posted to iDefaultReturnLocationID.
            If CheckDefaultReturnLocation() = False Then Return False

            ' The deallocation check is skipped after the user has declined the return pool. When
            ' rejected plus already-removed quantity exceeds what this GRN received, the web
            ' service decides for the product, site and dealer. Example: 2 removed and 5 received,
            ' so rejecting 4 gives 6 > 5, which triggers the check.
            If iOverReceivesToReturnPool <> 2 Then
                SetQtysEffectedNow()
                Dim iQtyAvailableInThisGrn As Integer
                iQtyAvailableInThisGrn = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iID)(0)("RemovedQtyFromThisGRN")
                Dim iTotalAllocatedFromGrn As Integer
                iTotalAllocatedFromGrn = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iID)(0)("ReceivedQtyFromThisGRN")
                If (iRejectedQTY + iQtyAvailableInThisGrn) > iTotalAllocatedFromGrn Then
                    Dim bRemovable As Boolean = Calritro.View.Common.Common.oWS.CheckIsRemovableForDeallocation(iID, iQtyAvailableInThisGrn + iRejectedQTY, Calritro.View.Common.cSession.LogedInSiteID, Calritro.View.Common.cSession.DealerCode)
                    If bRemovable = False Then
                        Dim strMess As String
                        strMess = " You cannot perform this 'Reject' as either the items have been despatched or the pick list has been printed."
                        MessageBox.Show(strMess, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If

            Dim drProduct As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iID)(0)
            Dim iPODetailID As Integer = drProduct("PurchaseOrderDetailID")
            Dim ndQty As Integer
            Dim ndRej As Integer
            Dim drGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' An ordinary reject may not push QTYRejected above QTYReceived. Example: 5 received
            ' and 2 rejected, so rejecting 4 more is refused.
            If Not bIsOverReceived Then
                If (drProduct("QTYReceived") < iRejectedQTY + drProduct("QTYRejected")) Then
                    MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If


            ' The same limit is applied to the GRN row's own quantities, with nulls counted as 0.
            If drGRN.Length <> 0 Then
                If Not drGRN(0).Item("QTYReceived") Is DBNull.Value Then
                    ndQty = drGRN(0).Item("QTYReceived")
                End If
                If Not drGRN(0).Item("QTYRejected") Is DBNull.Value Then
                    ndRej = drGRN(0).Item("QTYRejected")
                End If
                If Not bIsOverReceived Then
                    If ndQty < (iRejectedQTY + ndRej) Then
                        MessageBox.Show("You cannot reject more than the quantity received by this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

            End If

            drGRN = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' Without a GRN row an ordinary reject is refused. An over-receive gets a new row
            ' holding only QtyRejected at the default return location.
            If drGRN.Length = 0 Then
                If Not bIsOverReceived Then
                    MessageBox.Show("You cannot reject items, which are not received in this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    Dim drNewGRN As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow()
                    With drNewGRN
                        .Item("GRNID") = iGRNID
                        .Item("PurchaseOrderDetailID") = iPODetailID
                        .Item("ProductID") = drProduct("ProductID")
                        .Item("SupplierID") = drProduct("SupplierID")
                        .Item("StoreLocationID") = iDefaultReturnLocationID
                        .Item("QtyRejected") = iRejectedQTY
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                        .Item("bNotInPO") = drProduct("bNotInPO")
                        mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewGRN)
                    End With
                End If
            Else
                With drGRN(0)
                    ' A further check compares the new rejection with QtyReceived alone.
                    Dim iQtyReceived As Integer = If(.Item("QtyReceived") Is DBNull.Value, 0, CInt(.Item("QtyReceived")))
                    If Not bIsOverReceived Then
                        If iQtyReceived < iRejectedQTY Then
                            MessageBox.Show("Cannot reject more than received quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' QtyRejected accumulates, with null treated as the first value, and
                    ' RejectionReasonID is reset to 0 on each reject.
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iRejectedQTY
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iRejectedQTY
                    End If
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                End With
            End If
            ' Product totals grow before the inventory update and the outstanding recalculation
            ' read them.
            drProduct("QTYRejected") += iRejectedQTY
            drProduct("TotalRejected") += iRejectedQTY

            ' The rejection is posted to the default return location with a received quantity of
            ' 0.
            UpdateInventoryForNonTrackableReject(drProduct("ProductID"), iDefaultReturnLocationID, False, 0, iRejectedQTY, iPODetailID, bIsOverReceived)

            CalculateOutstanding(drProduct)

            ColourGridRows()

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region


End Class
