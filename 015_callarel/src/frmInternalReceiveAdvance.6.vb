' Records disregard, undo-disregard and undo-reject quantities against the product line currently
' selected in the grid, and moves that selection through the product list. Each quantity action
' finds the tblProductList row under the grid's current position, then the tblGRNDetail row
' sharing its DespatchDetailID in the form-wide mdsReceivedProducts dataset. It checks the
' quantity, then creates or updates the GRN detail row, adjusts the product's running counters and
' adds a stock movement row before CalculateOutstanding recomputes the line. Errors show a message
' box, and the function then returns its type's default (False or 0). Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports calritro.cardtransaction.TransactionManager
Imports Salestar.Uimodel
Imports Salestar.Uiviewinterface
Imports Salestar.PDFGenarator
Imports Salestar.Factory


Imports Salestar.Reports.ReportPrint

Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

    ''' <summary>
    ''' Adds iDisregardQTY to the disregarded totals of the selected product line. Returns True on
    ''' success; it returns False when the quantity exceeds QTYOutstanding or any step throws.
    ''' </summary>
    Public Function DisregardNonTrackableItem(ByVal iDisregardQTY As Integer) As Boolean
        Try
            ' The CurrencyManager for the grid's data source gives the row under the current
            ' position, so the action always applies to whichever product the user has
            ' highlighted.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            ' The filter is built by string concatenation and takes the first match; if no product
            ' row matches, indexing (0) throws and the catch block reports it.
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)

            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")

            Dim drGRN() As DataRow

            ' At most one GRN detail row per despatch line is expected; only drGRN(0) is ever
            ' touched below.
            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' The quantity is checked against what is still outstanding. For example, 10 ordered
            ' with 7 outstanding allows at most 7 to be disregarded.
            If iDisregardQTY > drProduct("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim iLocationID As Integer
            ' New rows use the default return location; an existing GRN row overrides this with
            ' its own StoreLocationID, or 0 if that is null.
            iLocationID = iDefaultReturnLocationID

            ' No GRN detail row yet for this despatch line, so one is created carrying the
            ' disregarded quantity.
            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    ' Disregards accumulate on an existing row. For example, 2 already recorded
                    ' plus 3 now gives 5, while a null column starts fresh at 3.
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = iDisregardQTY Else .Item("QtyDisregarded") += iDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            ' The product row keeps its own counters in step with the GRN row so the grid reflects
            ' the change without a reload.
            drProduct("QTYDisregarded") += iDisregardQTY
            drProduct("TotalDisregarded") += iDisregardQTY

            ' Passing False makes the helper record the negative quantity as the QtyOnOrder
            ' movement rather than -1.
            Me.UpdateInventoryForNonTrackableDisregarded(drProduct("ProductID"), iLocationID, False, 0, iDisregardQTY)

            ' Called after the counters change, so it works from the updated disregarded totals.
            CalculateOutstanding(drProduct)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends one tblInventory row for the logged-in site and employee whose QtyOnOrder is -1 when
    ''' bIsTrackable is True, otherwise minus iDisregardedQTY. For example, disregarding 3 gives -3.
    ''' iLocationID and iReceivedQTY are not written to the row.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iDisregardedQTY As Integer)
        Try
            Dim drNewRow As DataRow
            drNewRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drNewRow
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = IIf(bIsTrackable, -1, iDisregardedQTY * -1)
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as DisregardNonTrackableItem: validate against QTYOutstanding, create or
    ''' accumulate the GRN row, bump the product counters and recalculate. Returns True on success,
    ''' and False after a rejected quantity or an error.
    ''' </summary>
    Public Function DisregardTrackableItem(ByVal iDisregardQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)

            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            If iDisregardQTY > drProduct("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = iDisregardQTY Else .Item("QtyDisregarded") += iDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            drProduct("QTYDisregarded") += iDisregardQTY
            drProduct("TotalDisregarded") += iDisregardQTY

            ' This also passes False, so the inventory row records minus the full quantity for
            ' this path too.
            Me.UpdateInventoryForNonTrackableDisregarded(drProduct("ProductID"), iLocationID, False, 0, iDisregardQTY)

            CalculateOutstanding(drProduct)
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reverses part of an earlier disregard on the selected line. It returns False for a zero
    ''' quantity, for a quantity above the line's QTYDisregarded, or on error, and True otherwise.
    ''' </summary>
    Public Function UndoDisregardNonTrackableItem(ByVal iUndoDisregardQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' Exit Function leaves the Boolean result at its default, so a zero request returns
            ' False before any row is changed.
            If iUndoDisregardQTY = 0 Then Exit Function

            ' Limited by what has already been disregarded. For example, with 5 disregarded, an
            ' undo of 6 is refused and an undo of 2 leaves 3.
            If iUndoDisregardQTY > drProduct("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If


            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            ' With no GRN row, a new one is added holding a negative disregarded quantity and a
            ' blank reason and note; StoreLocationID is not set, so iLocationID keeps the default
            ' return location.
            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    .Item("QtyDisregarded") = -iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else

                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    ' Subtracts from an existing total, or stores the negative amount when the
                    ' column is null.
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = -iUndoDisregardQTY Else .Item("QtyDisregarded") -= iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            drProduct("QTYDisregarded") -= iUndoDisregardQTY
            drProduct("TotalDisregarded") -= iUndoDisregardQTY

            ' The undo helper writes a positive QtyOnOrder, the mirror of the negative amount
            ' written on disregard.
            Me.UpdateInventoryForNonTrackableUndoDisregarded(drProduct("ProductID"), iLocationID, False, 0, iUndoDisregardQTY)

            CalculateOutstanding(drProduct)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Trackable counterpart of UndoDisregardNonTrackableItem. It has no early exit for zero, and a
    ''' newly created GRN row also gets the default StoreLocationID.
    ''' </summary>
    Public Function UndoDisregardTrackableItem(ByVal iUndoDisregardedQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' Same upper bound as the non-trackable undo: the request cannot exceed the product's
            ' current QTYDisregarded.
            If iUndoDisregardedQTY > drProduct("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If


            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = -iUndoDisregardedQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = -iUndoDisregardedQTY Else .Item("QtyDisregarded") -= iUndoDisregardedQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            drProduct("QTYDisregarded") -= iUndoDisregardedQTY
            drProduct("TotalDisregarded") -= iUndoDisregardedQTY

            ' Passes False, so the inventory row receives +iUndoDisregardedQTY rather than the
            ' fixed value 1.
            Me.UpdateInventoryForNonTrackableUndoDisregarded(drProduct("ProductID"), iLocationID, False, 0, iUndoDisregardedQTY)

            CalculateOutstanding(drProduct)
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds one tblInventory row whose QtyOnOrder is 1 when bIsTrackable is True, otherwise
    ''' +iUndoDisregardedQTY. For example, undoing 2 gives +2, offsetting the earlier negative row.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableUndoDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iUndoDisregardedQTY As Integer)
        Try
            Dim drNewRow As DataRow
            drNewRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drNewRow

                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = IIf(bIsTrackable, 1, iUndoDisregardedQTY)
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID

            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Takes back part of a rejection on the selected line. The quantity must fit both the
    ''' product's QTYRejected and the GRN row's QtyRejected. Returns True on success and False on
    ''' any refusal or error.
    ''' </summary>
    Private Function UndoRejectNonTrackableItem(ByVal iUndoRejectQTY As Integer) As Boolean

        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)


            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iDespatchDetailID As Integer
            iDespatchDetailID = drProduct("DespatchDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' On an over-large request the undo text box is reset to the current rejected count so
            ' the user sees the permitted maximum.
            If iUndoRejectQTY > drProduct("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNTUndoReject.Text = drProduct("QTYRejected")
                Return False
            End If

            Dim iLocationID As Integer
            iLocationID = -1

            ' A rejection can only be undone where this GRN already has a detail row; the new row
            ' here is never added to the table, so only the warning results.
            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow
                    MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End With

            Else
                With drGRN(0)
                    ' These identifying columns are overwritten before the QtyRejected checks, so
                    ' they are already updated on the row even when a check below exits.
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' A null QtyRejected means nothing was rejected on this GRN row, so the undo
                    ' is refused and the function returns False.
                    If .Item("QtyRejected") Is System.DBNull.Value Then
                        MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Function
                    Else
                        ' The GRN-level count is checked separately from the product-level one.
                        ' For example, with QtyRejected 2, undoing 3 is refused and undoing 2
                        ' leaves 0.
                        If .Item("QtyRejected") < iUndoRejectQTY Then
                            MessageBox.Show("Cannot undo reject items, more than rejected in this GRN", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Function
                        Else
                            .Item("QtyRejected") -= iUndoRejectQTY
                        End If
                    End If
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            ' Both product counters drop by the undone amount so outstanding quantities are
            ' recalculated from the reduced rejection.
            drProduct("QTYRejected") -= iUndoRejectQTY
            drProduct("TotalRejected") -= iUndoRejectQTY

            Call CalculateOutstanding(drProduct)

            'do the stock adjustment
            Me.UpdateInventoryForNonUndoTrackableReject(drProduct("ProductID"), iLocationID, False, iUndoRejectQTY, iUndoRejectQTY)

            ' Shows the remaining rejected quantity. For example, 4 rejected with 1 undone leaves
            ' 3 in the box.
            txtNTUndoReject.Text = drProduct("QTYRejected")
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Moves the grid selection and current cell to the row whose ProductID matches, records it in
    ''' miProductID and refreshes the detail panel.
    ''' </summary>
    Public Sub SelectGridRowByProductID(ByVal iProductID As Integer)
        Try
            ' The index from mbsProducts.Find is used directly as a grid row index, so this relies
            ' on the grid rows following the binding source order. A missing ID gives -1, which
            ' throws and is reported by the catch block.
            dgvProductDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Selected = True
            ' Setting CurrentCell moves the grid's current row, so the CurrencyManager lookups in
            ' the quantity methods then resolve to this product.
            Me.dgvProductDetails.CurrentCell = dgvProductDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Cells("ProductCode")
            Me.miProductID = iProductID
            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Advances to the next product row and returns its ProductID. It returns -1 when already on
    ''' the last row, and 0 if an error is caught.
    ''' </summary>
    Public Function SelectNextRowOfProductGrid() As Integer

        Try
            ' For example, with 5 rows and Position 4 there is no next row, so -1 is returned and
            ' nothing changes.
            If mbsProducts.Position >= (dgvProductDetails.Rows.Count - 1) Then

                Return -1

            End If
            Me.dgvProductDetails.Rows(mbsProducts.Position + 1).Selected = True

            ' The binding source position is advanced as well as the grid selection, so Current
            ' below reads the newly selected row.
            Me.mbsProducts.Position = Me.mbsProducts.Position + 1

            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(Me.mbsProducts.Current, DataRowView)
            miProductID = drvView("ProductID")

            ' Refreshed after miProductID is set, so the detail panel shows the product just moved
            ' to.
            FillProductMoreInfo()
            Return miProductID

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
