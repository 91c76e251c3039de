' Prints pick lists for the sale orders ticked in the details grid, after recording each order's
' pending quantities as picked through the web service. ActionPrintPickLists builds one flat table
' with a row per sale order detail line, merging order columns, detail columns, and the delivery
' address and internal note fetched per order. Before an order's lines are added, UpdatePickList
' must succeed for it; it reports failures back through a shared comma-separated list of order
' references. The combined table then goes to PrintPickListAll, and the pending list is refreshed
' afterwards.
Option Compare Text

Imports Salestar.Reports
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.UserControls
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Security
Imports System.Runtime.InteropServices
Imports Salestar.cardtransaction
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmManager

    Inherits ReportPageBase

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Returns False when nothing is selected or an exception is caught, since the Catch block
    ''' returns nothing and so yields the Boolean default; otherwise True, even if some orders
    ''' failed to update.
    ''' </summary>
    Private Function ActionPrintPickLists() As Boolean
        Try
            Dim blIsUpdateFailed As Boolean

            Dim drs() As DataRow
            Dim ds As DataSet
            Dim lngLoop As Integer
            Dim err_refs As String = ""

            Dim tblPickListSelected As DataTable
            Dim tbl As DataTable
            Dim dsOrg As DataSet
            Dim drvSel, drvCurr As DataRow
            Dim blCurrSelected, blPicked As Boolean

            Dim drSelected() As DataRow
            Dim dcol As DataColumn
            Dim drNew As DataRow
            Dim dcolNew As DataColumn
            Dim drCurrent As DataRow

            tblPickListSelected = New DataTable("tblPickListSelected")

            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            ' The grid is bound to a DataView, so the selection is read from its underlying table,
            ' whose DataSet holds the SaleToDetail relation used below.
            tbl = CType(Me.dgvDetails.DataSource, DataView).Table
            dsOrg = tbl.DataSet
            ' The current row is excluded here and handled once on its own after the loop, so a
            ' ticked current row is not printed twice; its own tick is read from the grid cell,
            ' which may hold an edit not yet counted by this filter.
            drSelected = tbl.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            blCurrSelected = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)
            blPicked = False

            If drSelected.Length = 0 And Not blCurrSelected Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            'create table for selected 
            For Each dcol In tbl.Columns
                tblPickListSelected.Columns.Add(dcol.ColumnName, dcol.DataType)
            Next

            ' The detail schema is taken from the children of the first ticked order, or of the
            ' current row when no other order is ticked.
            If drSelected.Length > 0 Then drs = drSelected(0).GetChildRows("SaleToDetail") _
            Else If blCurrSelected Then drs = tbl.Rows.Find(dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value).GetChildRows("SaleToDetail")

            ' Detail columns whose names already exist from the order table are skipped, so a
            ' shared name keeps one column.
            For Each dcolNew In drs(0).Table.Columns
                If Not tblPickListSelected.Columns.Contains(dcolNew.ColumnName) Then
                    tblPickListSelected.Columns.Add(dcolNew.ColumnName, dcolNew.DataType)
                End If
            Next
            tblPickListSelected.Columns.Add("DeliveryAddress", GetType(String))
            tblPickListSelected.Columns.Add("InternalNote", GetType(String))

            If SetUpPrinterIfNeeded(True) Then

                ' Orders whose update fails contribute no rows, so they are left out of the
                ' printout while the others still print.
                For Each drvSel In drSelected

                    drs = drvSel.GetChildRows("SaleToDetail")
                    If UpdatePickList(drs, drvSel, err_refs, True) Then

                        ' A null SaleOrderID is passed as -1; the address and note below come from
                        ' the first row of the first returned table.
                        ds = oWS.SaleOrderList(CInt(IIf(IsDBNull(drvSel.Item("SaleOrderID")), -1, drvSel.Item("SaleOrderID"))), cSession.DealerCode)

                        For lngLoop = 0 To drs.Length - 1

                            'get sale order detail's data and create a new row and add in new table
                            drNew = tblPickListSelected.NewRow

                            ' Order columns are copied first and detail columns second, so for a
                            ' shared column name the detail line's value wins.
                            For Each dcol In drvSel.Table.Columns
                                drNew(dcol.ColumnName) = drvSel.Item(dcol.ColumnName)
                            Next
                            For Each dcol In drs(lngLoop).Table.Columns
                                drNew(dcol.ColumnName) = drs(lngLoop).Item(dcol.ColumnName)
                            Next

                            If ds.Tables.Count() > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                drNew("DeliveryAddress") = IIf(IsDBNull(ds.Tables(0).Rows(0)("DeliveryAddress")), "", ds.Tables(0).Rows(0)("DeliveryAddress"))
                            Else
                                drNew("DeliveryAddress") = ""
                            End If
                            If ds.Tables.Count() > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                drNew("InternalNote") = IIf(IsDBNull(ds.Tables(0).Rows(0)("InternalNote")), "", ds.Tables(0).Rows(0)("InternalNote"))
                            Else
                                drNew("InternalNote") = ""
                            End If

                            ' A line note is appended beneath the product name, e.g. "Widget" and
                            ' note "Fragile" print as "Widget" and "Fragile" on two lines.
                            If Not IsDBNull(drNew("Note")) Then
                                drNew("ProductName") = drNew("ProductName") & vbNewLine & drNew("Note")
                            End If

                            tblPickListSelected.Rows.Add(drNew)
                        Next
                    Else
                        blIsUpdateFailed = True
                    End If
                Next

                ' Same merge as the loop above, for the current row found by its SaleOrderID key.
                If blCurrSelected Then

                    drCurrent = tbl.Rows.Find(dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value)

                    drs = drCurrent.GetChildRows("SaleToDetail")
                    If UpdatePickList(drs, drCurrent, err_refs, True) Then

                        ds = oWS.SaleOrderList(CInt(IIf(IsDBNull(drCurrent.Item("SaleOrderID")), -1, drCurrent.Item("SaleOrderID"))), cSession.DealerCode)

                        For lngLoop = 0 To drs.Length - 1

                            'get sale order detail's data and create a new row and add in new table
                            drNew = tblPickListSelected.NewRow

                            For Each dcol In drCurrent.Table.Columns
                                drNew(dcol.ColumnName) = drCurrent.Item(dcol.ColumnName)
                            Next

                            For Each dcol In drs(lngLoop).Table.Columns
                                drNew(dcol.ColumnName) = drs(lngLoop).Item(dcol.ColumnName)
                            Next

                            If ds.Tables.Count() > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                drNew("DeliveryAddress") = IIf(IsDBNull(ds.Tables(0).Rows(0)("DeliveryAddress")), "", ds.Tables(0).Rows(0)("DeliveryAddress"))
                            Else
                                drNew("DeliveryAddress") = ""
                            End If
                            If ds.Tables.Count() > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                drNew("InternalNote") = IIf(IsDBNull(ds.Tables(0).Rows(0)("InternalNote")), "", ds.Tables(0).Rows(0)("InternalNote"))
                            Else
                                drNew("InternalNote") = ""
                            End If
                            If Not IsDBNull(drNew("Note")) Then
                                drNew("ProductName") = drNew("ProductName") & vbNewLine & drNew("Note")
                            End If

                            tblPickListSelected.Rows.Add(drNew)
                        Next

                    Else
                        blIsUpdateFailed = True
                    End If


                End If

                blPicked = Not PrintPickListAll(tblPickListSelected)
                ' err_refs holds the references of orders whose save returned a non-positive
                ' result; it stays empty when the failure was an order with no detail lines.
                If blIsUpdateFailed Then
                    If err_refs.Length > 0 Then
                        MsgBox(String.Format("{0} failed to update, Pick list(s) will not be printed.", err_refs), MsgBoxStyle.Information, "salestar connect")
                    Else
                        MsgBox("Failed to update.", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
                ' Refreshes the grid so orders just marked as picked drop out of the pending list.
                ListPendingPickLists()
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            ListPendingPickLists()

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the parent has detail lines and, on an initial print, the service
    ''' save returns a positive result; an order with no lines falls through and returns the Boolean
    ''' default False.
    ''' </summary>
    Private Function UpdatePickList(ByVal drsChildren() As DataRow, ByVal drParent As DataRow, ByRef strErrRefs As String, ByVal blInitialPrint As Boolean) As Boolean
        Try

            Dim dsChildren, ds, dsOrder As DataSet
            Dim dtChildren As DataTable
            Dim dr, drSaleOrder As DataRow
            Dim bl As Boolean
            Dim lngResult As Integer


            Cursor.Current = Cursors.WaitCursor

            dsChildren = New DataSet
            ds = New DataSet
            dsOrder = New DataSet
            ' Clone copies only the schema of the warehouse status detail table, giving a private
            ' table to stage the rows sent to the service without touching the bound data.
            dtChildren = drParent.Table.DataSet.Tables.Item("tblSaleByWarehouseStatusDetail").Clone
            dsChildren.Tables.Add(dtChildren)
            lngResult = 0

            bl = drsChildren.Length > 0


            If bl Then

                dtChildren.Clear()

                For Each dr In drsChildren
                    ' Rows are loaded from their item arrays and then accepted, so they start
                    ' Unchanged and only the quantity edits below register as changes.
                    dtChildren.LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Next

                dtChildren.AcceptChanges()

                If blInitialPrint Then
                    ' Moves the pending quantity onto the pick list quantity, e.g. PickListQty 2
                    ' and PendingQty 3 become 5; this marks each row Modified, so GetChanges sends
                    ' just these rows.
                    For Each drSaleOrder In dtChildren.Rows
                        drSaleOrder("PickListQty") = drSaleOrder("PickListQty") + drSaleOrder("PendingQty")
                    Next
                    lngResult = oWS.SaleOrderDetailSaveWarehouseStatus(dsChildren.GetChanges, cSession.DealerCode)
                Else
                    ' When not printing for the first time, nothing is saved and the order counts
                    ' as updated.
                    lngResult = 1
                End If

                Cursor.Current = Cursors.Default

                If lngResult <= 0 Then
                    ' Builds the reference list shown to the user, e.g. "SO1" then "SO1, SO2".
                    If strErrRefs.Length = 0 Then strErrRefs = drParent("SaleOrderRef").ToString Else strErrRefs = strErrRefs & ", " & drParent("SaleOrderRef").ToString
                    Return False
                End If

                Return True


            End If


        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        Finally
            ' Restores the cursor on every exit path, including the early returns above.
            Cursor.Current = Cursors.Default
        End Try

    End Function

End Class
