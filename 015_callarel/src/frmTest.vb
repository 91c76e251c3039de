Option Compare Text

Imports Calritro.View
Imports Calritro.View.UserControls
Imports Calritro.View.Sale
Imports Calritro.View.Common
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine


Public Class frmTest
    Inherits ReportPageBase

    ''' <summary>
    ''' Shared cell styles that the list builders hand to column header cells.
    ''' </summary>
    Private csHeaderLeft As New DataGridViewCellStyle
    Private csHeaderRight As New DataGridViewCellStyle
    Private csHeaderCenter As New DataGridViewCellStyle
    Private csDetailsRight As New DataGridViewCellStyle


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#End Region


    ''' <summary>
    ''' Resets dgvDetails to a bare, non-editable, single-row-selection grid before new data is
    ''' bound. Callers set DataSource to Nothing first, because clearing the rows of a data-bound
    ''' grid throws. Errors are shown rather than rethrown, so the caller goes on and binds data
    ''' anyway.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            dgvDetails.Rows.Clear()
            ' Clearing the columns lets the next binding auto-generate a fresh column set from the
            ' new table.
            dgvDetails.Columns.Clear()
            mCommon.GridStyling(dgvDetails)

            'General Columns Settings
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect


            'Row Headers
            dgvDetails.RowHeadersVisible = True

            'Cells Word wrap
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    ''' <summary>
    ''' Loads the orders shown for pick-list printing, with a tick column used to pick several
    ''' orders at once.
    ''' </summary>
    Private Sub ListPendingPickLists()
        Try

            dgvDetails.DataSource = Nothing
            GridInitialize()
            Dim lngErrNum As Integer
            ' The pick-list view passes 2 as the status argument and the despatch view passes 3;
            ' the returned bytes are expanded into a DataSet by the common module.
            Dim dsTemp = mCommon.DecompressDataSet(oWS.SaleOrderSearchByWarehouseStatusByte(2, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode), lngErrNum)
            ' Binding the DefaultView makes the grid generate one column per table column; the
            ' actions later cast DataSource back to a DataView to reach this table and its
            ' dataset.
            dgvDetails.DataSource = dsTemp.Tables("tblSaleByWarehouseStatus").DefaultView
            'Column styles
            For Each dgvColumn As DataGridViewColumn In dgvDetails.Columns
                ' Any column not named here is hidden rather than removed, so hidden keys such as
                ' SaleOrderID remain readable from row cells.
                Select Case dgvColumn.Name
                    Case "bActionSelect"
                        ' The assignment needs the grid to have generated a checkbox column, which
                        ' it does for a Boolean data column; any other type throws and lands in
                        ' the Catch.
                        Dim dgvCheckBoxColumn As DataGridViewCheckBoxColumn = dgvDetails.Columns("bActionSelect")
                        dgvCheckBoxColumn.Width = 50
                        dgvCheckBoxColumn.HeaderText = "Select"
                        ' This is the only editable column; ticks here choose which orders
                        ' ActionPrintPickLists prints.
                        dgvCheckBoxColumn.ReadOnly = False
                        dgvCheckBoxColumn.HeaderCell.Style = csHeaderCenter
                        dgvCheckBoxColumn.ContextMenuStrip = cmsPendingPickLists
                    Case "SaleDate"
                        dgvColumn.Width = 100
                        dgvColumn.HeaderText = "Sale Date"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        ' Shows the day, the abbreviated month name and a four-digit year
                        ' separated by slashes.
                        dgvColumn.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        dgvColumn.ContextMenuStrip = cmsPendingPickLists
                    Case "CustomerName"
                        dgvColumn.Width = 200
                        dgvColumn.HeaderText = "Customer"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingPickLists
                    Case "SaleOrderRef"
                        dgvColumn.Width = 150
                        dgvColumn.HeaderText = "Sale Ref"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingPickLists
                    Case "ChannelName"
                        dgvColumn.Width = 100
                        dgvColumn.HeaderText = "Channel"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingPickLists
                    Case Else
                        dgvColumn.Visible = False
                End Select
            Next
            ' Display order is fixed after styling; a name missing from the result table makes
            ' this lookup throw, which the Catch reports.
            dgvDetails.Columns("bActionSelect").DisplayIndex = 0
            dgvDetails.Columns("SaleDate").DisplayIndex = 1
            dgvDetails.Columns("CustomerName").DisplayIndex = 2
            dgvDetails.Columns("SaleOrderRef").DisplayIndex = 3
            dgvDetails.Columns("ChannelName").DisplayIndex = 4

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the orders shown for despatch and reprinting; no tick column is shown, so actions here
    ''' work on the selected row.
    ''' </summary>
    Private Sub ListPendingDespatch()
        Try

            dgvDetails.DataSource = Nothing
            GridInitialize()
            Dim lngErrNum As Integer
            Dim dsTemp = mCommon.DecompressDataSet(oWS.SaleOrderSearchByWarehouseStatusByte(3, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode), lngErrNum)
            dgvDetails.DataSource = dsTemp.Tables("tblSaleByWarehouseStatus").DefaultView
            'Column styles
            For Each dgvColumn As DataGridViewColumn In dgvDetails.Columns
                ' Every visible column gets the despatch context menu, so right-clicking any
                ' visible cell offers the despatch actions.
                Select Case dgvColumn.Name
                    Case "SaleDate"
                        dgvColumn.Width = 100
                        dgvColumn.HeaderText = "Sale Date"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case "CustomerName"
                        dgvColumn.Width = 200
                        dgvColumn.HeaderText = "Customer"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case "SaleOrderRef"
                        dgvColumn.Width = 150
                        dgvColumn.HeaderText = "Sale Ref"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case "ChannelName"
                        dgvColumn.Width = 100
                        dgvColumn.HeaderText = "Channel"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case "SaleOrderStatusDescription"
                        dgvColumn.Width = 100
                        dgvColumn.HeaderText = "Sale Status"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case "IsPartialDeliveryAcceptedDescription"
                        dgvColumn.Width = 125
                        dgvColumn.HeaderText = "Partial Delivery"
                        dgvColumn.ReadOnly = True
                        dgvColumn.HeaderCell.Style = csHeaderLeft
                        dgvColumn.ContextMenuStrip = cmsPendingDespatch
                    Case Else
                        dgvColumn.Visible = False
                End Select
            Next


            'Grid Layout
            dgvDetails.Columns("SaleDate").DisplayIndex = 0
            ' Status and partial-delivery columns sit between the reference and the channel,
            ' unlike the pick-list layout.
            dgvDetails.Columns("CustomerName").DisplayIndex = 1
            dgvDetails.Columns("SaleOrderRef").DisplayIndex = 2
            dgvDetails.Columns("SaleOrderStatusDescription").DisplayIndex = 3
            dgvDetails.Columns("IsPartialDeliveryAcceptedDescription").DisplayIndex = 4
            dgvDetails.Columns("ChannelName").DisplayIndex = 5

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnPendingPickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendingPickList.Click
        ListPendingPickLists()
    End Sub

    Private Sub btnPendingAllocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendingAllocation.Click

    End Sub

    Private Sub btnPendingDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendingDespatch.Click
        ListPendingDespatch()
    End Sub

    Private Sub tsmiPrintPickLists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPrintPickLists.Click
        ActionPrintPickLists()
    End Sub

    ''' <summary>
    ''' Commits a checkbox edit as soon as it changes, so the tick reaches the underlying DataRow
    ''' before a context-menu action filters on bActionSelect = 1. Without this the last tick would
    ''' stay in edit mode and be missed by that filter.
    ''' </summary>
    Private Sub dgvDetails_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.CurrentCellDirtyStateChanged
        Try
            ' With no current cell the property access throws and the message box reports it.
            If dgvDetails.CurrentCell.ValueType Is System.Type.GetType("System.Boolean") Then dgvDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub



    ''' <summary>
    ''' Prints one order's pick list from its detail rows. On an initial print it first adds each
    ''' row's PendingQty to PickListQty and saves that through the web service; on a reprint it
    ''' skips the save. A failed save appends the order reference to strErrRefs and skips printing.
    ''' Returns True whenever there are detail rows and nothing throws, even after a failed save,
    ''' and falls through to False when there are no detail rows or an exception occurs.
    ''' </summary>
    Private Function PrintPickList(ByVal drsChildren As DataRow(), ByVal drParent As DataRow, _
                                   ByRef strErrRefs As String, ByVal blInitialPrint As Boolean) As Boolean
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim rptDoc As New Calritro.Reports.crptPickList
            Dim dsTemp As New DataSet
            Dim dtTemp As DataTable
            Dim intRet As Integer

            ' Clone copies the detail table's schema without its rows, giving a private table that
            ' can be changed without touching the grid's dataset.
            dtTemp = drParent.Table.DataSet.Tables("tblSaleByWarehouseStatusDetail").Clone
            ' The table is placed in its own DataSet so GetChanges below returns only this order's
            ' rows.
            dsTemp.Tables.Add(dtTemp)

            intRet = 0
            If drsChildren.Length > 0 Then

                'Populate Data Table objects with DataRows
                dtTemp.Clear()
                For Each drChildRow As DataRow In drsChildren
                    ' Upsert loads each detail row's values into the cloned table.
                    dtTemp.LoadDataRow(drChildRow.ItemArray, LoadOption.Upsert)
                Next
                ' Marking the loaded rows Unchanged means only the quantity edits below count as
                ' changes.
                dtTemp.AcceptChanges()

                If blInitialPrint Then
                    For Each drRow As DataRow In dtTemp.Rows
                        ' Example: PickListQty 2 with PendingQty 3 becomes 5, and the row turns
                        ' Modified so GetChanges includes it.
                        drRow("PickListQty") = drRow("PickListQty") + drRow("PendingQty")
                    Next
                    intRet = oWS.SaleOrderDetailSaveWarehouseStatus(dsTemp.GetChanges, cSession.DealerCode)
                Else
                    intRet = 1
                End If

                ' Example: with strErrRefs empty a failed save sets it to the order reference; a
                ' second failure appends ", " and the next reference.
                If intRet <= 0 Then

                    If strErrRefs.Length = 0 Then
                        strErrRefs = drParent("SaleOrderRef").ToString
                    Else
                        strErrRefs = strErrRefs & ", " & drParent("SaleOrderRef").ToString
                    End If

                Else
                    'Print the report if save OK
                    For i = 0 To rptDoc.ReportDefinition.Sections.Count - 1
                        ' Walks the report's sections to find the header text object txtoRefNo and
                        ' fill it with the order reference, or an empty string when the reference
                        ' is DBNull.
                        Select Case rptDoc.ReportDefinition.Sections(i).Kind.ToString
                            Case "ReportHeader"
                                For j = 0 To rptDoc.ReportDefinition.Sections(i).ReportObjects.Count - 1
                                    Select Case rptDoc.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString
                                        Case "TextObject"
                                            Dim objText As TextObject
                                            ' The matching text object is fetched by its report
                                            ' object name through GetTextObject.
                                            objText = GetTextObject(rptDoc, rptDoc.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString)
                                            Select Case objText.Name.Trim
                                                Case "txtoRefNo"
                                                    objText.Text = IIf(IsDBNull(drParent("SaleOrderRef")), "", drParent("SaleOrderRef").ToString)
                                            End Select
                                    End Select
                                Next
                        End Select
                    Next
                    ' The report is fed the cloned detail rows, already holding the raised
                    ' quantities on an initial print.
                    rptDoc.SetDataSource(dtTemp)
                    rptDoc.PrintOptions.PrinterName = cSession.ReportPrinter
                    rptDoc.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                    ' Prints one collated copy; start and end page 0 print every page.
                    rptDoc.PrintToPrinter(1, True, 0, 0)
                End If

                Windows.Forms.Cursor.Current = Cursors.Default
                Return True
            End If
        Catch ex As Exception
            Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        Finally
            ' The Finally restores the cursor on every path, including the early return.
            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Function


    ''' <summary>
    ''' Returns True only when a non-blank report printer name is set, offering the system settings
    ''' form once if it is not. A No answer, a still-blank name after the form closes, or any
    ''' exception gives False, since the Catch ends without a Return, and every caller then aborts.
    ''' </summary>
    Private Function SetUpPrinterIfNeeded() As Boolean
        'Check if Printers are setup
        Try

            If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                    With New frmSystem
                        .SalestarOwner = Me
                        .StartPosition = FormStartPosition.CenterParent
                        .ShowDialog()
                        .Dispose()

                        'Recheck default Printer
                        If cSession.ReportPrinter.Trim = "" Then
                            Return False
                        Else
                            Return True
                        End If
                    End With
                Else
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    ''' <summary>
    ''' Asks for confirmation before reprinting, since a reprint sends the selected order's pick
    ''' list to the printer again.
    ''' </summary>
    Private Sub tsmiRePrintPickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRePrintPickList.Click
        If MsgBox("Are you sure ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
            ActionReprintPickList()
        End If
    End Sub

    ''' <summary>
    ''' Despatch is blocked while the session flag shows application data being refreshed.
    ''' </summary>
    Private Sub tsmiDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDespatch.Click
        'Disable during refresh
        If cSession.bRefreshDataAfterSaleInProgress Then
            MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ActionDespatch()
    End Sub

    ''' <summary>
    ''' Checks only forms in OwnedForms; under Option Compare Text the name match ignores case.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each ofItem As Form In Me.OwnedForms
            If FormName = ofItem.Name Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Prints pick lists for every ticked order, saving raised pick quantities first. Ticked rows
    ''' other than the current row come from a filter on the bound table, and the current row's tick
    ''' is read from its grid cell and printed last. One summary message follows, then the list is
    ''' reloaded.
    ''' </summary>
    Private Sub ActionPrintPickLists()
        Try
            Dim strErrRefs As String = ""
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No pick list selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim dtBase As DataTable = DirectCast(dgvDetails.DataSource, DataView).Table
            Dim fsSet As DataSet = dtBase.DataSet
            ' Example: current SaleOrderID 42 gives the filter "bActionSelect = 1 AND SaleOrderID
            ' <> 42", so the current row is never printed twice.
            Dim drSelected As DataRow() = dtBase.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            ' A DBNull tick value cannot convert to Boolean; the throw is caught and shown.
            Dim blCurrentRowSelected As Boolean = dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value
            Dim blAtLeastOneFailed As Boolean = False

            If drSelected.Length = 0 And blCurrentRowSelected = False Then
                MsgBox("No pick list selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Nothing is printed or saved unless a printer is configured.
            If Not SetUpPrinterIfNeeded() Then Exit Sub

            For Each drParent In drSelected

                ' SaleToDetail must be a relation in the dataset linking each order to its detail
                ' rows.
                If Not PrintPickList(drParent.GetChildRows("SaleToDetail"), drParent, strErrRefs, True) Then
                    blAtLeastOneFailed = True
                End If


            Next

            If blCurrentRowSelected = True Then
                ' Rows.Find needs a primary key on the bound table; without one it throws and the
                ' Catch reports it.
                Dim drCurrentParent As DataRow = dtBase.Rows.Find(dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value)
                If Not PrintPickList(drCurrentParent.GetChildRows("SaleToDetail"), drCurrentParent, strErrRefs, True) Then
                    blAtLeastOneFailed = True
                End If
            End If

            ' A False return from any order outranks the list of failed saves, so only the general
            ' message is shown then.
            If blAtLeastOneFailed Then
                MsgBox("Some pick lists failed to print, please retry.", MsgBoxStyle.Information, "salestar connect")
            Else
                If strErrRefs.Length = 0 Then
                    MsgBox("Successfully Printed", MsgBoxStyle.Information, "salestar connect")
                Else
                    MsgBox(String.Format("{0} failed to print, please retry.", strErrRefs), MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            'Refresh Pick lists
            ListPendingPickLists()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    ''' <summary>
    ''' Reprints the selected order's pick list without saving quantities, then reloads the despatch
    ''' list.
    ''' </summary>
    Private Sub ActionReprintPickList()
        Try
            Dim strErrRefs As String = ""

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No pick list selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No pick list selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim dtBase As DataTable = DirectCast(dgvDetails.DataSource, DataView).Table
            Dim fsSet As DataSet = dtBase.DataSet
            ' MultiSelect is off, so the first selected row is the only one; its SaleOrderID
            ' builds the filter.
            Dim drSelected As DataRow() = dtBase.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
            Dim blAtLeastOneFailed As Boolean = False

            If drSelected.Length = 0 Then
                MsgBox("No pick list selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' No printing happens unless a printer name is set.
            If Not SetUpPrinterIfNeeded() Then Exit Sub

            For Each drParent In drSelected

                ' Passing False skips the save, so each order with detail rows is printed without
                ' changing quantities.
                If Not PrintPickList(drParent.GetChildRows("SaleToDetail"), drParent, strErrRefs, False) Then
                    blAtLeastOneFailed = True
                End If

            Next
            If blAtLeastOneFailed Then
                MsgBox("Some pick lists failed to reprint, please retry.", MsgBoxStyle.Information, "salestar connect")
            Else
                If strErrRefs.Length = 0 Then
                    MsgBox("Successfully Reprinted", MsgBoxStyle.Information, "salestar connect")
                Else
                    MsgBox(String.Format("{0} failed to reprint, please retry.", strErrRefs), MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            'Refresh Pick lists
            ListPendingDespatch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    ''' <summary>
    ''' Opens the despatch form for the selected order, reusing an existing despatch that is on hold
    ''' or in progress when the search finds one. The grid is reloaded after the dialog closes.
    ''' </summary>
    Private Sub ActionDespatch()
        Try
            Dim dtBase As DataTable

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            dtBase = DirectCast(dgvDetails.DataSource, DataView).Table
            ' The filter on SaleOrderID returns the order's parent row; only the first match is
            ' used.
            Dim drChildrenAll As DataRow() = dtBase.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
            Dim drPickListParent As DataRow = Nothing

            If drChildrenAll.Length = 0 Then
                MsgBox("No despatch selected", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            Else
                drPickListParent = drChildrenAll(0)
            End If

            Dim drChildren As DataRow() = drPickListParent.GetChildRows("SaleToDetail")


            'Search for existing despatch
            Dim dsTemp = oWS.DespatchSearch("", dgvDetails.SelectedRows(0).Cells("SaleOrderRef").Value.ToString, 0, New Date(1800, 1, 1), Now, 0, 0, "", 0, 2, 2, "", cSession.DealerCode)

            'Select despatches that are on Hold or In Progress only
            Dim drsDespatch As DataRow() = dsTemp.Tables("tblDespatch").Select("DespatchStatusID=1 OR DespatchStatusID=3")

            'Check if the form is already loaded, then abort
            If FormLoaded("frmDespatchN") Then
                ' If a despatch form is already open the method returns without any message.
                Exit Sub
            End If

            'Show despatch
            Dim frmTemp As frmDespatchN
            ' With no open despatch the form gets 0 for the despatch ID; otherwise it gets the
            ' first match's DespatchID, both with the order's SaleOrderID.
            If drsDespatch.Length = 0 Then
                frmTemp = New frmDespatchN(0, CInt(dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value))
            Else
                frmTemp = New frmDespatchN(CInt(drsDespatch(0)("DespatchID")), CInt(dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value))
            End If

            With frmTemp
                .SalestarOwner = Me
                .ShowDialog()

                'If despatch form is not closed close via Hold, then refresh the Pick Lists & Despatch lists
                If Not .IsDisposed Then
                    .Dispose()
                End If

                ' The list is reloaded on every close, so the grid shows the order's current
                ' despatch state.
                ListPendingDespatch()
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

End Class
