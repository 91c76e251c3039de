' Option Compare Text makes string comparisons in this file ignore case. This part of the
' receiving form records goods arriving against a despatch in the in-memory dataset
' mdsReceivableProduct: it receives single tracked units, disregards quantities or undoes a
' disregard, and wires buttons that read a quantity from a text box and pass it to a worker
' method. The workers share the dataset's tblGRNDetail, tblProductList, tblTrackableItem and
' tblDespatchedItems tables, the product selected in dgProduct, cmbLocation and iGRNID. Each
' worker edits the GRN detail row first, then the product list counts, then inventory, then calls
' CalculateOutstanding. The workers rethrow errors, and the click handlers show them in a message
' box.
Option Compare Text

Imports Salestar.Reports.DAL
Imports Salestar.Reports.UI
Imports System.Web.HttpUtility
Imports Calritro.View.Presenter

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' The members are numbered from 1, so a DataType left at its default value of 0 matches none
    ''' of them.
    ''' </summary>
    Private Enum DataType
        Alpha = 1
        Numeric = 2
        Both = 3
    End Enum

#End Region

    ''' <summary>
    ''' Records one tracked unit arriving against a despatch line. Each call adds exactly 1 to the
    ''' received counts and appends one row to tblTrackableItem. If a step throws, the steps before
    ''' it stay applied in the dataset, and the error is rethrown, so the caller stops at this unit.
    ''' </summary>
    Private Function BulkReceiveUpdateTrackableItem(ByVal iProductID As Integer, ByVal iDespatchDetailID As Integer, ByVal drReceivableProduct As DataRow)
        Try

            ' Looks up the GRN detail row for this despatch line. The filter is built from an
            ' integer, so it needs no quoting. Only the first match is ever used.
            Dim dRows() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            If dRows.Length = 0 Then

                Dim drGRNDetail As DataRow

                ' This is the first unit on this despatch line, so QtyReceived starts at 1. This
                ' path leaves QtyDisregarded unset.
                drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = iProductID
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = 1
                    ' CDec throws on a price that is empty or not numeric. The Catch rethrows it,
                    ' and by then this new row is already in tblGRNDetail.
                    .Item("ProductPrice") = CDec(txtTrackableReceivedProductPrice.Text)
                    .Item("Note") = ""
                    .Item("bTrackable") = 1
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
            Else
                With dRows(0)
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = iProductID
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    ' Receiving a tracked unit sets the GRN detail's QtyDisregarded back to 0.
                    ' This only changes this row; the product list row's QTYDisregarded stays as
                    ' it was. A row a disregard made has no QtyReceived yet; that counts as 0.
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + 1
                    .Item("QtyDisregarded") = 0
                    .Item("ProductPrice") = CDec(txtTrackableReceivedProductPrice.Text)
                    .Item("Note") = ""
                    .Item("bTrackable") = 1
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If
            With drReceivableProduct
                ' The product list count goes up by the same 1 as the GRN detail.
                ' CalculateOutstanding runs straight after, so it sees the new received count.
                .Item("QTYReceived") = .Item("QTYReceived") + 1
            End With
            CalculateOutstanding(drReceivableProduct)

            Dim drTrackableItem As DataRow
            drTrackableItem = mdsReceivableProduct.Tables("tblTrackableItem").NewRow
            With drTrackableItem
                .Item("TrackableItemID") = iReceivedTrackableItemID
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("ItemStatusID") = 1
                .Item("LocationID") = cmbLocation.SelectedValue
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                ' The despatched item with the same ID gets the same ItemStatusID of 1 as the new
                ' trackable row, which keeps the two tables in step. If no despatched item
                ' matches, only the new row carries the status.
                Dim drTracks() As DataRow = mdsReceivableProduct.Tables("tblDespatchedItems").Select("TrackableItemID = " & iReceivedTrackableItemID)
                If drTracks.Length <> 0 Then
                    drTracks(0).Item("ItemStatusID") = 1
                End If

                Dim bmCurrentTrackableLine As BindingManagerBase = BindingContext(dgTrackableInfo.DataSource)
                Dim dRV As DataRowView = bmCurrentTrackableLine.Current

                ' Incremented before use. If the counter starts at 0, the first unit gets TempID 1
                ' and the next gets 2.
                iTempTrackableID = iTempTrackableID + 1
                .Item("TempID") = iTempTrackableID
                ' Clears the received item ID once it has been stored. A later call that does not
                ' set a new ID then writes -1 instead of repeating this unit's ID.
                iReceivedTrackableItemID = -1
            End With
            ' The row is added only after every field is set, so tblTrackableItem never holds a
            ' half-filled row from this method.
            mdsReceivableProduct.Tables("tblTrackableItem").Rows.Add(drTrackableItem)
            UpdateInventory(iProductID, cmbLocation.SelectedValue, True, 0, 0)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Expands the filter panel to its advanced size: 107 for the panel and 127 for its container.
    ''' btnSimple_Click shrinks them back to 49 and 63.
    ''' </summary>
    Private Sub btnAdvanced_Click(sender As Object, e As EventArgs) Handles btnAdvanced.Click
        Try
            pnlFilter.Height = 107
            pnlFilterContainer.Height = 127
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSimple_Click(sender As Object, e As EventArgs) Handles btnSimple.Click
        Try
            pnlFilter.Height = 49
            pnlFilterContainer.Height = 63

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty box does nothing. Any other text goes through CInt, so text that is not a number
    ''' throws and ends up in this handler's message box.
    ''' </summary>
    Private Sub btnNonTrackableUndoDisregard_Click(sender As Object, e As EventArgs) Handles btnNonTrackableUndoDisregard.Click
        Try
            If txtNonTrackableUndoDisregard.Text.Length = 0 Then
                Exit Sub
            End If

            UndoDisregardNonTrackableItem(CInt(txtNonTrackableUndoDisregard.Text))

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the undo-disregard button: empty text is ignored, and a bad number is
    ''' reported by the Catch below.
    ''' </summary>
    Private Sub btnNonTrackableUndoReceive_Click(sender As Object, e As EventArgs) Handles btnNonTrackableUndoReceive.Click
        Try
            If txtNonTrackableUndoReceive.Text.Length = 0 Then
                Exit Sub
            End If

            UndoReceiveNonTrackableItem(CInt(txtNonTrackableUndoReceive.Text))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads txtNonTrackableDisregard and calls DisregardNonTrackableItem. The trackable disregard
    ''' is handled by btnTrackableDisregard_Click.
    ''' </summary>
    Private Sub btnTrackableDisregardOK_Click(sender As Object, e As EventArgs) Handles btnTrackableDisregardOK.Click
        Try
            If txtNonTrackableDisregard.Text.Length = 0 Then
                Exit Sub
            End If

            DisregardNonTrackableItem(CInt(txtNonTrackableDisregard.Text))

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty reject quantity is ignored. Otherwise the text is converted with CInt and passed to
    ''' RejectNonTrackableItem.
    ''' </summary>
    Private Sub btnNonTrackableRejectOK_Click(sender As Object, e As EventArgs) Handles btnNonTrackableRejectOK.Click
        Try
            If txtNonTrackableRejectQTY.Text.Length = 0 Then
                Exit Sub
            End If

            RejectNonTrackableItem(CInt(txtNonTrackableRejectQTY.Text))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty box does nothing, and any conversion or worker error is shown in the message box.
    ''' </summary>
    Private Sub btnNonTrackableUndoReject_Click(sender As Object, e As EventArgs) Handles btnNonTrackableUndoReject.Click
        Try
            If txtNonTrackableUndoReject.Text.Length = 0 Then
                Exit Sub
            End If

            UndoRejectNonTrackableItem(CInt(txtNonTrackableUndoReject.Text))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click

    End Sub

    Private Sub txtNonTrackableReceivedQTY_TextChanged(sender As Object, e As EventArgs) Handles txtNonTrackableReceivedQTY.TextChanged

    End Sub

    Private Sub txtNonTrackableUndoReceive_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtNonTrackableUndoReceive.TextChanged

    End Sub

    Private Sub txtNonTrackableUndoDisregard_TextChanged(sender As Object, e As EventArgs) Handles txtNonTrackableUndoDisregard.TextChanged

    End Sub

    Private Sub btnTrackableDisregard_Click(sender As Object, e As EventArgs) Handles btnTrackableDisregard.Click
        Try
            If txtTrackableDisregard.Text.Length = 0 Then
                Exit Sub
            End If

            ' Non-numeric text leaves silently. IsNumeric accepts decimals, and CInt rounds half
            ' to even, so "2.5" disregards 2 and "3.5" disregards 4.
            If IsNumeric(txtTrackableDisregard.Text) = False Then
                Exit Sub
            End If
            ' Negative quantities are refused, and the box is focused and selected so the user can
            ' retype the value at once.
            If CInt(txtTrackableDisregard.Text) < 0 Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTrackableDisregard.Focus()
                txtTrackableDisregard.SelectAll()
                Exit Sub
            End If

            DisregardTrackableItem(CInt(txtTrackableDisregard.Text))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function DisregardTrackableItem(ByVal iDisregardQTY As Integer)
        Try


            Dim bmGRN As CurrencyManager = BindingContext(dgProduct.DataSource)
            Dim drvProduct As DataRowView = bmGRN.Current
            ' Finds the selected grid row's product again in tblProductList by ProductID and takes
            ' the first match. If none matches, drTemp(0) throws, and the error reaches the click
            ' handler's message box.
            Dim drTemp() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProduct("ProductID"))
            Dim drProduct As DataRow = drTemp(0)
            Dim iDespatchDetailID As Integer = drProduct("DespatchDetailID")

            Dim dRows() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' The check runs before any write, so a refused quantity leaves the dataset untouched.
            ' For example, with 5 outstanding, 7 is refused and 5 is accepted.
            If iDisregardQTY > drProduct("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableDisregard.Text = drProduct("QTYOutstanding")
                Exit Function
            End If

            If dRows.Length = 0 Then
                Dim drGRNDetail As DataRow
                ' A detail row created by a disregard carries only the disregarded quantity. The
                ' receive path later treats its missing QtyReceived as 0.
                drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
            Else
                With dRows(0)
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' An existing detail row also has its rejection reason cleared to 0 when units
                    ' are disregarded.
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then
                        .Item("QtyDisregarded") = iDisregardQTY
                    Else
                        ' Disregards add up. If 2 were already disregarded and 3 more are entered,
                        ' QtyDisregarded becomes 5.
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") + iDisregardQTY
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If

            With drProduct
                ' The product list total moves by the same amount as the GRN detail row, so both
                ' show the same disregarded count for the line.
                .Item("QTYDisregarded") = .Item("QTYDisregarded") + iDisregardQTY
            End With

            ' Inventory is adjusted by the disregarded quantity before the outstanding count is
            ' recalculated.
            UpdateInventoryForNonTrackableDisregarded(CInt(drProduct("ProductID")), cmbLocation.SelectedValue, False, 0, iDisregardQTY)

            ' Runs last, so the recalculation sees both the GRN detail change and the product list
            ' change.
            CalculateOutstanding(drProduct)


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnTrackableUndoDisregard_Click(sender As Object, e As EventArgs) Handles btnTrackableUndoDisregard.Click
        Try

            If txtTrackableUndodisregard.Text.Length = 0 Then
                Exit Sub
            End If
            ' Non-numeric text is ignored without a message. Only a negative number is reported to
            ' the user.
            If IsNumeric(txtTrackableUndodisregard.Text) Then
                If CInt(txtTrackableUndodisregard.Text) < 0 Then
                    MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtTrackableUndodisregard.Focus()
                    txtTrackableUndodisregard.SelectAll()
                    Exit Sub
                End If
                UndoDisregardTrackableItem(CInt(txtTrackableUndodisregard.Text))
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function UndoDisregardTrackableItem(ByVal iUndoDisregardedQTY As Integer)
        Try


            Dim bmGRN As CurrencyManager = BindingContext(dgProduct.DataSource)
            Dim drvProduct As DataRowView = bmGRN.Current
            Dim drTemp() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProduct("ProductID"))
            Dim drProduct As DataRow = drTemp(0)
            Dim iDespatchDetailID As Integer = drProduct("DespatchDetailID")

            Dim dRows() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' An undo cannot exceed what the product list shows as disregarded. With 3
            ' disregarded, undoing 4 is refused, while undoing 2 leaves 1.
            If iUndoDisregardedQTY > drProduct("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTrackableDisregard.Text = drProduct("QTYOutstanding")
                Exit Function
            End If

            If dRows.Length = 0 Then
                Dim drGRNDetail As DataRow
                drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    .Item("QtyDisregarded") = iUndoDisregardedQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            Else
                With dRows(0)
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' Like a disregard, an undo clears the detail row's rejection reason to 0.
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") - iUndoDisregardedQTY
                    Else
                        .Item("QtyDisregarded") = .Item("QtyDisregarded") - iUndoDisregardedQTY
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If

            With drProduct
                ' The product list total goes down by the undone amount, mirroring the increase in
                ' DisregardTrackableItem.
                .Item("QTYDisregarded") = .Item("QTYDisregarded") - iUndoDisregardedQTY
            End With

            ' The inventory adjustment gets the undone quantity as its last argument, and the
            ' recalculation follows it.
            UpdateInventoryForNonTrackableUndoDisregarded(CInt(drProduct("ProductID")), cmbLocation.SelectedValue, False, 0, iUndoDisregardedQTY)

            CalculateOutstanding(drProduct)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            ' Resets the received quantity box to the selected product's current outstanding
            ' quantity. The dataset itself is left unchanged.
            Dim bmProductGRID As CurrencyManager = BindingContext(dgProduct.DataSource)
            Dim drvProductQty As DataRowView = bmProductGRID.Current
            ' Takes the first tblProductList row with the selected ProductID. If none exists, the
            ' index throws and the Catch shows the error.
            Dim drProductQty As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProductQty("ProductID"))(0)
            txtNonTrackableReceivedQTY.Text = drProductQty("QTYOutstanding")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
