' Partial form class that works as the despatch range selection view: it holds the filters,
' datasets, serial range and quantity a caller sets or reads, shows messages and confirmations,
' and despatches the ticked search results. mdsSearchResults is set through SearchResults, which
' also redraws the grid. The add-and-close handler reads the bActionSelect tick on each result
' row, collects the unticked TrackableItemIDs into untickedList, and passes each ticked row to
' DespatchItems. It then recomputes the average actual cost on the matching sale order detail row
' from mdtSaleOrderItem. Its Finally block clears untickedList, despatchList and mIsExitSelectAll,
' so these hold state only during one click.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI.ReferenceData
Imports Calritro.View.Common.wsSaleAPI
Imports Calritro.View.Common.wsDespatchAPI
Imports Calritro.View.Common.wsInventoryAPI
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class frmDespatchRangeSelect
    Inherits Common.frmBase
    Implements SaleView.IDespatchRangeSelectView

    ''' <summary>
    ''' Handles the add-and-close button. The form closes only when at least one row is ticked and
    ''' mIsExitSelectAll is still False after every ticked row has gone through DespatchItems.
    ''' Otherwise the grid is redrawn and a message is shown, or nothing visible happens.
    ''' </summary>
    Private Sub btnAddToDespatchAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToDespatchAndClose.Click
        Try

            Me.Cursor = cSession.BusyMousePointer

            ' Cleared at the start so that only this run's DespatchItems calls decide whether the
            ' form stays open.
            mIsExitSelectAll = False

            ' A new list on each click, so IDs from an earlier click never carry over. The Finally
            ' block sets it back to Nothing.
            untickedList = New List(Of Integer)

            ' With an empty grid or no search results the handler does nothing, and the form stays
            ' open.
            If dgvDetails.Rows.Count > 0 AndAlso mdsSearchResults IsNot Nothing AndAlso mdsSearchResults.Tables(0) IsNot Nothing Then

                ' bActionSelect (the tick the presenter adds to the search results) is read as a
                ' Boolean. A null value throws and ends up in the Catch below.
                Dim results1 = From ds In mdsSearchResults.Tables(0)
                            Where CBool(ds("bActionSelect")) = False
                            Select ds.Field(Of Int32)("TrackableItemID")

                ' ToList runs the query. AddRange is reached only when at least one row is
                ' unticked.
                If results1 IsNot Nothing AndAlso results1.ToList().Count > 0 Then
                    untickedList.AddRange(results1.ToList())
                End If

                Dim results = From ds In mdsSearchResults.Tables(0)
                            Where CBool(ds("bActionSelect")) = True
                            Select ds

                ' When no row is ticked the handler ends here. No cost is recalculated and the
                ' form does not close.
                If results IsNot Nothing AndAlso results.ToList().Count > 0 Then
                    'loop thru the selected actuals, get their serials qty and assign to serial or batch no field of the DS for saving
                    results.ToList().ForEach(Sub(row) DespatchItems(row))
                    Dim despatchDetailRows As DataRow(),
                        saleOrderDetailRows As DataRow()
                    Dim sumformedformula As Decimal
                    Dim count As Decimal
                    Dim SaleOrderItemID As String

                    ' A DespatchDetailID of 0 means no detail line was chosen. The line with the
                    ' most outstanding picked quantity for ProductID is then used, because
                    ' IsTangible is passed as True. Otherwise the chosen line is looked up
                    ' directly.
                    If Equals(DespatchDetailID, 0) Then
                        despatchDetailRows = FindDespatchDetailMostNeeded(ProductID, True, mdtDespatchDetail)
                    Else
                        despatchDetailRows = FindDespatchDetail(ProductID, DespatchDetailID, mdtDespatchDetail, 0)
                    End If


                    If despatchDetailRows IsNot Nothing AndAlso despatchDetailRows.Length > 0 Then
                        ' saleOrderDetailRows(0) expects a match. An empty result raises an
                        ' exception, which the Catch below shows as a message.
                        saleOrderDetailRows = FindSaleDetail(ProductID, despatchDetailRows(0)("SaleOrderDetailID"), mdtSaleOrderDetail)
                        SaleOrderItemID = saleOrderDetailRows(0)("SaleOrderDetailID")
                        ' Sum returns DBNull when no sale order item matches or every Actualcost
                        ' is null, and that case becomes 0. The ID is quoted in the filter, so it
                        ' is compared as text.
                        sumformedformula = IIf(IsDBNull(mdtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & SaleOrderItemID & "'")) = True, 0, mdtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & SaleOrderItemID & "'"))
                        count = mdtSaleOrderItem.Compute("count(SaleorderDetailID)", "SaleorderDetailID= '" & SaleOrderItemID & "'")
                        ' The detail's actual cost becomes the mean over its items. For example,
                        ' item costs 10, 12 and 14 give a sum of 36 and a count of 3, so
                        ' Actualcost is 12.
                        saleOrderDetailRows(0)("Actualcost") = sumformedformula / count
                    End If

                    ' A True flag keeps the form open and redraws the grid, so the user can see
                    ' which rows were not despatched.
                    If (mIsExitSelectAll = True) Then
                        SetGridDetails()
                        MsgBox(mCommon.TranslateText("All selected items not despatched", ""), MsgBoxStyle.Critical, "calritro connect")
                    Else
                        Me.Close()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure in the handler is shown to the user instead of being thrown, and the
            ' form stays open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally

            ' Runs on success, failure and early exit alike, so no list or flag outlives this
            ' click.
            mIsExitSelectAll = False
            untickedList = Nothing
            despatchList = Nothing
            Me.Cursor = cSession.NormalMousePointer

        End Try
    End Sub

    ''' <summary>
    ''' iFormStartPosition is converted to FormStartPosition, so the default of 1 is CenterScreen.
    ''' ShowDialog blocks the caller until the form closes, while Show returns at once.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional iFormStartPosition As Integer = 1) Implements SaleView.IDespatchRangeSelectView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog = True Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Confirm(confirmationMsg As String) As Boolean Implements SaleView.IDespatchRangeSelectView.Confirm
        Try
            ' Returns True only when the user clicks Yes. Closing the box counts as No.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Assigning to this write-only property, or to ShowMessage or ValidationMessage, shows a modal
    ''' box at once. The three differ only in their icon: error, information or warning.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements SaleView.IDespatchRangeSelectView.ErrorMessage
        Set(value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements SaleView.IDespatchRangeSelectView.ShowMessage
        Set(value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements SaleView.IDespatchRangeSelectView.ValidationMessage
        Set(value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' This and the following plain properties only store and return their backing fields without
    ''' validation. The DataSet and DataTable properties keep a reference to the object passed in,
    ''' not a copy.
    ''' </summary>
    Public Property ProductClassID() As Integer Implements SaleView.IDespatchRangeSelectView.ProductClassID
        Get
            Return mProductClassID
        End Get
        Set(value As Integer)
            mProductClassID = value
        End Set
    End Property

    Public Property ProductID() As Integer Implements SaleView.IDespatchRangeSelectView.ProductID
        Get
            Return mProductID
        End Get
        Set(value As Integer)
            mProductID = value
        End Set
    End Property

    Public Property DespatchDetailID As Integer Implements SaleView.IDespatchRangeSelectView.DespatchDetailID
        Get
            Return mDespatchDetailID
        End Get
        Set(ByVal value As Integer)
            mDespatchDetailID = value
        End Set
    End Property


    Public Property DespatchID As Integer Implements SaleView.IDespatchRangeSelectView.DespatchID
        Get
            Return mDespatchID
        End Get
        Set(ByVal value As Integer)
            mDespatchID = value
        End Set
    End Property


    Public Property IsTrackable As Boolean Implements SaleView.IDespatchRangeSelectView.IsTrackable
        Get
            Return mIsTrackable
        End Get
        Set(ByVal value As Boolean)
            mIsTrackable = value
        End Set
    End Property

    Public Property SaleOrderTypeID As Integer Implements SaleView.IDespatchRangeSelectView.SaleOrderTypeID
        Get
            Return mSaleOrderTypeID
        End Get
        Set(ByVal value As Integer)
            mSaleOrderTypeID = value
        End Set
    End Property


    Public Property TempDespatchDetailID As Integer Implements SaleView.IDespatchRangeSelectView.TempDespatchDetailID
        Get
            Return mTempDespatchDetailID
        End Get
        Set(ByVal value As Integer)
            mTempDespatchDetailID = value
        End Set
    End Property

    Public Property DespatchTotal As Decimal Implements SaleView.IDespatchRangeSelectView.DespatchTotal
        Get
            Return mDespatchTotal
        End Get
        Set(ByVal value As Decimal)
            mDespatchTotal = value
        End Set
    End Property

    Public Property IsConnectAfterDispatch As Boolean Implements Calritro.View.SaleView.IDespatchRangeSelectView.IsConnectAfterDispatch
        Get
            Return mIsConnectAfterDispatch
        End Get
        Set(ByVal value As Boolean)
            mIsConnectAfterDispatch = value
        End Set
    End Property

    Public Property dsDespatch As DataSet Implements Calritro.View.SaleView.IDespatchRangeSelectView.dsDespatch
        Get
            Return mdsDespatch
        End Get
        Set(ByVal value As DataSet)
            mdsDespatch = value
        End Set
    End Property

    Public Property dsSale As DataSet Implements Calritro.View.SaleView.IDespatchRangeSelectView.dsSale
        Get
            Return mdsSaleLocal
        End Get
        Set(ByVal value As DataSet)
            mdsSaleLocal = value
        End Set
    End Property

    Public Property dsInventory As DataSet Implements Calritro.View.SaleView.IDespatchRangeSelectView.dsInventory
        Get
            Return mdsInventory
        End Get
        Set(ByVal value As DataSet)
            mdsInventory = value
        End Set
    End Property

    Public Property dsTrackableItemDespatch As DataSet Implements Calritro.View.SaleView.IDespatchRangeSelectView.dsTrackableItemDespatch
        Get
            Return mdsTrackableItemDespatch
        End Get
        Set(ByVal value As DataSet)
            mdsTrackableItemDespatch = value
        End Set
    End Property

    Public Property dsInventoryNew As System.Data.DataSet Implements Calritro.View.SaleView.IDespatchRangeSelectView.dsInventoryNew
        Get
            Return mdsInventoryNew
        End Get
        Set(ByVal value As System.Data.DataSet)
            mdsInventoryNew = value
        End Set
    End Property

    Public Property dtSaleOrderItemCopy As System.Data.DataTable Implements Calritro.View.SaleView.IDespatchRangeSelectView.dtSaleOrderItemCopy
        Get
            Return mdtSaleOrderItemCopy
        End Get
        Set(ByVal value As System.Data.DataTable)
            mdtSaleOrderItemCopy = value
        End Set
    End Property

    Public Property TrackableFormatLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements SaleView.IDespatchRangeSelectView.TrackableFormatLookUpList
        Get
            Return mTrackableFormatLookUpList
        End Get
        Set(value As List(Of Common.wsUtilityAPI.ReferenceData))
            mTrackableFormatLookUpList = value
        End Set
    End Property

    Public Property TrackableFormatViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements SaleView.IDespatchRangeSelectView.TrackableFormatViewList
        Get
            ' Returns Nothing before a list is bound. It throws InvalidCastException if the combo
            ' is bound to any other type.
            Return DirectCast(cboTrackableFormat.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(value As List(Of Common.wsUtilityAPI.ReferenceData))
            cboTrackableFormat.DataSource = value
            ' Binding on ID means TrackableFormatID reads and sets the ReferenceData ID, while
            ' users see its Name.
            cboTrackableFormat.ValueMember = "ID"
            cboTrackableFormat.DisplayMember = "Name"
        End Set
    End Property

    Public Property EndSerial() As String Implements SaleView.IDespatchRangeSelectView.EndSerial
        Get
            ' Trimmed on read, so surrounding spaces typed by the user never reach the caller.
            ' StartSerial reads its box the same way.
            Return txtEndingSerial.Text.Trim()
        End Get
        Set(value As String)
            txtEndingSerial.Text = value
        End Set
    End Property

    Public Property LocationID() As Integer Implements SaleView.IDespatchRangeSelectView.LocationID
        Get
            Return mLocationID
        End Get
        Set(value As Integer)
            mLocationID = value
        End Set
    End Property

    Public Property RangeQty() As Integer Implements SaleView.IDespatchRangeSelectView.RangeQty
        Get
            ' Empty or non-numeric text reads as 0, so a caller cannot tell "no quantity" from a
            ' quantity of 0.
            If Me.txtQuantity.Text <> "" AndAlso IsNumeric(Me.txtQuantity.Text) Then
                Return Integer.Parse(Me.txtQuantity.Text)
            End If
            Return 0
        End Get
        Set(value As Integer)
            ' The Integer is converted to its text form when it is placed in the box.
            Me.txtQuantity.Text = value
        End Set
    End Property

    Public Property SaleOrderID() As Integer Implements SaleView.IDespatchRangeSelectView.SaleOrderID
        Get
            Return mSaleOrderID
        End Get
        Set(value As Integer)
            mSaleOrderID = value
        End Set
    End Property

    Public Property SiteID() As Integer Implements SaleView.IDespatchRangeSelectView.SiteID
        Get
            Return mSiteID
        End Get
        Set(value As Integer)
            mSiteID = value
        End Set
    End Property

    Public Property StartSerial() As String Implements SaleView.IDespatchRangeSelectView.StartSerial
        Get
            Return txtStartingSerial.Text.Trim()
        End Get
        Set(value As String)
            txtStartingSerial.Text = value
        End Set
    End Property

    Public Property TrackableFormatID() As Integer Implements SaleView.IDespatchRangeSelectView.TrackableFormatID
        Get
            ' With no selected item the ID reads as 0. IIf returns an Object, which is converted
            ' to Integer on return.
            Return IIf(cboTrackableFormat.SelectedValue IsNot Nothing, cboTrackableFormat.SelectedValue, 0)
        End Get
        Set(value As Integer)
            cboTrackableFormat.SelectedValue = value
        End Set
    End Property

    Public Property SearchResults() As DataSet Implements SaleView.IDespatchRangeSelectView.SearchResults
        Get

            ' Reads the grid's DataSource rather than mdsSearchResults. It yields a DataSet only
            ' when the grid is bound directly to one.
            Return dgvDetails.DataSource
        End Get
        Set(value As DataSet)
            ' The dataset is stored first because the handler later queries Tables(0) of this
            ' field. Then SetGridDetails and PopulateItemDetails run, in that order.
            Me.mdsSearchResults = value


            SetGridDetails()
            PopulateItemDetails()
        End Set
    End Property

    Public Property DespatchedItems() As DataSet Implements SaleView.IDespatchRangeSelectView.DespatchedItems
        Get
            Return Me.mdsDespatchedItems

        End Get
        Set(value As DataSet)
            Me.mdsDespatchedItems = value

        End Set
    End Property

    Public Property TrackableIDList() As String Implements SaleView.IDespatchRangeSelectView.TrackableIDList
        Get
            ' Builds a comma-separated list of the TrackableItemIDs on the sale order items linked
            ' to the despatch detail for ProductID and DespatchDetailID. For example, items 5, 8
            ' and 9 give "5,8,9". The result is an empty string when no detail or item matches.
            Dim mTrackableID As String = ""
            Dim foundRows1() As DataRow = FindDespatchDetail(ProductID, DespatchDetailID, mdtDespatchDetail, 0)
            If foundRows1.Length > 0 Then
                Dim foundRows() As DataRow = FindSaleItemD(foundRows1(0)("DespatchDetailID"), mdtSaleOrderItem)
                For Each row As DataRow In foundRows
                    If mTrackableID.Length = 0 Then
                        mTrackableID = row("TrackableItemID").ToString
                    Else
                        mTrackableID = mTrackableID & "," & row("TrackableItemID").ToString
                    End If
                Next
            End If
            Return mTrackableID

        End Get
        Set(value As String)

        End Set
    End Property

    Public Property dtTrackableItems() As DataTable Implements SaleView.IDespatchRangeSelectView.dtTrackableItems
        Get

            ' Uses the same lookup as TrackableIDList.
            Dim foundRows1() As DataRow = FindDespatchDetail(ProductID, DespatchDetailID, mdtDespatchDetail, 0)
            If foundRows1.Length > 0 Then
                Dim foundRows() As DataRow = FindSaleItemD(foundRows1(0)("DespatchDetailID"), mdtSaleOrderItem)
                If foundRows IsNot Nothing AndAlso foundRows.Length > 0 Then

                    ' CopyToDataTable builds a new table, so edits to the result do not reach
                    ' mdtSaleOrderItem. When nothing matches, Nothing is returned instead of an
                    ' empty table.
                    Return foundRows.CopyToDataTable
                End If
            End If
            Return Nothing
        End Get
        Set(value As DataTable)


        End Set
    End Property

    ''' <summary>
    ''' With zero or one row for the product, the Select result is returned as it is, which is an
    ''' empty array when there are none. With several rows, the one with the largest outstanding
    ''' quantity is chosen. Then every row sharing its ProductID and SaleOrderDetailID is returned.
    ''' The table is passed ByRef but is never reassigned.
    ''' </summary>
    Public Function FindDespatchDetailMostNeeded(ByVal ProductID As Integer, ByVal IsTangible As Boolean, ByRef dtDespatchDetail As DataTable) As DataRow()
        Try
            Dim Cheapestitem As DataRow
            Dim cheap As DataRow
            Dim foundRows() As DataRow = Nothing
            'find if the items are tangible
            Cheapestitem = Nothing
            If IsTangible Then 'for tangible items
                foundRows = dtDespatchDetail.Select("ProductID=" + ProductID.ToString())

                If foundRows.Length > 1 Then
                    'chooses the most needed item that will have the highest sold and needs despatching so that it is cleared first
                    For Each row As DataRow In foundRows
                        If IsNothing(Cheapestitem) Then
                            Cheapestitem = row
                        Else
                            ' For tangible items, outstanding means QtyPicked minus QtyDespatched
                            ' minus QtyDesregarded. For example, 10-4-1=5 loses to 8-0-0=8. The
                            ' comparison is strict, so on a tie the earlier row is kept.
                            If (((row("QtyPicked") - row("QtyDespatched")) - row("QtyDesregarded")) > ((Cheapestitem("QtyPicked") - Cheapestitem("QtyDespatched")) - Cheapestitem("QtyDesregarded"))) Then
                                Cheapestitem = row
                            End If
                        End If
                    Next
                    ' Several despatch lines can share one SaleOrderDetailID, so this can return
                    ' more than one row. Callers use element 0.
                    foundRows = dtDespatchDetail.Select("ProductID=" + ProductID.ToString() + " AND SaleOrderDetailID=" + Cheapestitem("SaleOrderDetailID").ToString())
                End If
            Else 'for serial numbers assign the cheapest ones to the detail
                foundRows = dtDespatchDetail.Select("ProductID=" + ProductID.ToString())

                If foundRows.Length > 1 Then
                    'chooses the most needed item that will have the highest sold and needs despatching so that it is cleared first
                    For Each row As DataRow In foundRows
                        If IsNothing(Cheapestitem) Then
                            Cheapestitem = row
                        Else
                            ' For non-tangible items, QtyOrdered takes the place of QtyPicked.
                            ' Otherwise the choice follows the tangible branch exactly.
                            If (((row("QtyOrdered") - row("QtyDespatched")) - row("QtyDesregarded")) > ((Cheapestitem("QtyOrdered") - Cheapestitem("QtyDespatched")) - Cheapestitem("QtyDesregarded"))) Then
                                Cheapestitem = row
                            End If
                        End If
                    Next
                    foundRows = dtDespatchDetail.Select("ProductID=" + ProductID.ToString() + " AND SaleOrderDetailID=" + Cheapestitem("SaleOrderDetailID").ToString())
                End If
            End If
            Return foundRows
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function FindSaleItemD(ByVal DespatchDetailID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try

            ' CurrentRows leaves out deleted rows, and the empty sort string keeps the table's own
            ' row order.
            Return dtSaleOrderItem.Select("DespatchDetailID=" + DespatchDetailID.ToString(), "", DataViewRowState.CurrentRows)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
