' Applies a selected quantity of one product to in-memory despatch and sale-order tables, and
' resets a grid for display. DespatchItemNonTrackable picks a despatch detail row and checks the
' quantity against a ceiling that depends on the row's intangible and connectable flags. If the
' checks pass, it moves the quantity into the despatched counts of that row and of its matching
' sale-order row. Both tables are passed ByRef and their rows are edited in place, so the caller
' sees the new counts without any copy being returned. Most refusals are shown in a message box,
' and the function returns False. GridInitialize strips a DataGridView back to a fixed layout
' before the caller adds its own columns.
Option Compare Text
Imports Calritro.View.Common


Partial Public Class frmDespatchNSimple
    Inherits callarel.frmBase
    ''' <summary>
    ''' Returns True only when the quantity was applied. A refusal, a missing sale-order row or an
    ''' exception leaves the result at the Boolean default, False. iAvailableQty is checked only for
    ''' rows whose bIntangible flag is false.
    ''' </summary>
    Public Shared Function DespatchItemNonTrackable(ByVal iSelectedQty As Integer, ByVal iAvailableQty As Integer, ByVal iProductID As Integer, ByVal iDespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable) As Boolean
        Try
            Dim dr() As DataRow
            Dim drSaleOrderDetail() As DataRow
            Dim drSaleOrderDetailProduct() As DataRow

            ' With no detail ID, the most-needed row is looked up with the flag True. If the first
            ' row found is intangible, the search is repeated with the flag False, and that result
            ' replaces it, whatever it holds.
            If iDespatchDetailID = 0 Then
                dr = FindDespatchDetailMostNeeded(iProductID, True, dtDespatchDetail)
                If dr.Length > 0 Then
                    If CBool(dr(0)("bIntangible")) Then
                        dr = FindDespatchDetailMostNeeded(iProductID, False, dtDespatchDetail)
                    End If
                End If
            Else
                dr = FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
            End If
            If dr.Length > 0 Then
                iDespatchDetailID = dr(0)("DespatchDetailID")
                If CBool(dr(0)("bIntangible")) AndAlso Not CBool(dr(0)("bIsConnectable")) Then
                    ' A line is full once despatched plus disregarded reaches QtyOrdered.
                    ' Intangible, non-connectable lines are measured against the ordered quantity
                    ' rather than a picked one.
                    If (CInt(dr(0)("QtyDespatched")) + CInt(dr(0)("QtyDesregarded")) < CInt(dr(0)("QtyOrdered"))) Then
                        ' Example: with 5 ordered, 2 despatched and 1 disregarded, selecting 2
                        ' gives 5 <= 5 and passes. Selecting 3 gives 6 and raises
                        ' strDespatchQtyExceeded.
                        If (CInt(dr(0)("QtyDespatched")) + CInt(dr(0)("QtyDesregarded")) + iSelectedQty <= CInt(dr(0)("QtyOrdered"))) Then
                            drSaleOrderDetail = FindSaleDetail(iProductID, CInt(dr(0)("SaleOrderDetailID")), dtSaleOrderDetail)
                            ' If no sale-order row matches, nothing changes, no message is shown,
                            ' and the function falls through to return False.
                            If drSaleOrderDetail.Length > 0 Then
                                ' The despatch row's counts move together: QtyDespatched rises,
                                ' and both outstanding figures fall by the same amount.
                                dr(0)("QtyDespatched") += iSelectedQty
                                dr(0)("QtyOutstandingLine") -= iSelectedQty
                                dr(0)("QtyOutstanding") -= iSelectedQty
                                drSaleOrderDetailProduct = FindSaleDetail(dr(0)("ProductID"), dr(0)("SaleOrderDetailID"), dtSaleOrderDetail)
                                If CBool(dr(0)("bIntangible")) AndAlso Not CBool(dr(0)("bIsConnectable")) Then
                                    If dr(0)("QtyDespatched") > 0 Then
                                        ' For this kind of line, only DispatchedQty on the
                                        ' sale-order row changes; AllocatedQty and PickListQty are
                                        ' left alone.
                                        drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                    End If
                                ElseIf CBool(dr(0)("bIntangible")) AndAlso CBool(dr(0)("bIsConnectable")) Then
                                    If dr(0)("QtyDespatched") > 0 Then
                                        drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                    End If
                                Else
                                    If dr(0)("QtyDespatched") > 0 Then
                                        drSaleOrderDetailProduct(0)("AllocatedQty") -= iSelectedQty
                                        Dim blnStockTakeOver As Boolean
                                        If Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length <= 0) Then
                                            blnStockTakeOver = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value"))
                                        Else
                                            blnStockTakeOver = True
                                        End If
                                        If blnStockTakeOver Or drSaleOrderDetailProduct(0)("PickListQty") >= iSelectedQty Then
                                            drSaleOrderDetailProduct(0)("PickListQty") -= iSelectedQty
                                        End If
                                        drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                    End If

                                End If
                                Return True
                            End If
                        Else
                            MsgBox(strDespatchQtyExceeded, MsgBoxStyle.Information, "calritro connect")
                        End If
                    Else
                        MsgBox(strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    ' Connectable intangible lines are refused here. The user is told, and False
                    ' is returned before any count changes.
                    If CBool(dr(0)("bIntangible")) AndAlso CBool(dr(0)("bIsConnectable")) Then
                        MsgBox(strIntangibleConnectedAccess, MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                    Dim iPreDespatchedQty As Integer
                    ' A null PreDespatchedQty counts as zero, so the ceiling becomes QtyPicked
                    ' alone.
                    If IsDBNull(dr(0)("PreDespatchedQty")) Then
                        iPreDespatchedQty = 0
                    Else
                        iPreDespatchedQty = dr(0)("PreDespatchedQty")
                    End If

                    ' The ceiling for these lines is QtyPicked plus PreDespatchedQty. Example:
                    ' with 4 picked, none pre-despatched, 1 despatched and 0 disregarded, 1 < 4,
                    ' so the line is not full.
                    If (CInt(dr(0)("QtyDespatched")) + CInt(dr(0)("QtyDesregarded")) < CInt(dr(0)("QtyPicked")) + iPreDespatchedQty) Then ' not despatch full
                        ' The requested quantity may equal, but not exceed, the availability
                        ' figure supplied by the caller.
                        If iAvailableQty >= iSelectedQty Then
                            ' Continuing the example with 2 selected: 1 + 0 + 2 = 3 <= 4, so the
                            ' despatch goes ahead.
                            If (CInt(dr(0)("QtyDespatched")) + CInt(dr(0)("QtyDesregarded")) + iSelectedQty <= CInt(dr(0)("QtyPicked")) + iPreDespatchedQty) Then
                                drSaleOrderDetail = FindSaleDetail(iProductID, CInt(dr(0)("SaleOrderDetailID")), dtSaleOrderDetail)
                                If drSaleOrderDetail.Length > 0 Then
                                    dr(0)("QtyDespatched") += iSelectedQty
                                    dr(0)("QtyOutstandingLine") -= iSelectedQty
                                    dr(0)("QtyOutstanding") -= iSelectedQty
                                    drSaleOrderDetailProduct = FindSaleDetail(dr(0)("ProductID"), dr(0)("SaleOrderDetailID"), dtSaleOrderDetail)
                                    If CBool(dr(0)("bIntangible")) AndAlso Not CBool(dr(0)("bIsConnectable")) Then
                                        If dr(0)("QtyDespatched") > 0 Then
                                            drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                        End If
                                    ElseIf CBool(dr(0)("bIntangible")) AndAlso CBool(dr(0)("bIsConnectable")) Then
                                        If dr(0)("QtyDespatched") > 0 Then
                                            drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                        End If
                                    Else
                                        If dr(0)("QtyDespatched") > 0 Then
                                            ' For rows whose bIntangible flag is false, the
                                            ' quantity leaves AllocatedQty and is added to
                                            ' DispatchedQty.
                                            drSaleOrderDetailProduct(0)("AllocatedQty") -= iSelectedQty
                                            Dim blnStockTakeOver As Boolean
                                            ' System setting 30 decides how PickListQty is
                                            ' reduced. A missing settings table, no row with ID
                                            ' 30, or a null Value all count as True.
                                            If Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length <= 0) Then
                                                blnStockTakeOver = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value"))
                                            Else
                                                blnStockTakeOver = True
                                            End If
                                            ' When the setting is True, PickListQty is always
                                            ' reduced and may go negative. When it is False,
                                            ' PickListQty is reduced only if it covers the
                                            ' selection. Example: with PickListQty 1 and 2
                                            ' selected, False leaves it at 1, while True makes it
                                            ' -1.
                                            If blnStockTakeOver Or drSaleOrderDetailProduct(0)("PickListQty") >= iSelectedQty Then
                                                drSaleOrderDetailProduct(0)("PickListQty") -= iSelectedQty
                                            End If
                                            drSaleOrderDetailProduct(0)("DispatchedQty") += iSelectedQty
                                        End If
                                    End If
                                    Return True
                                End If
                            Else
                                MsgBox(strDespatchQtyExceeded, MsgBoxStyle.Information, "calritro connect")
                            End If
                        Else
                            MsgBox(strInventoryNotAdequate, MsgBoxStyle.Information, "calritro connect")
                        End If
                    Else
                        MsgBox(strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            Else
                MsgBox(strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            ' Any exception, such as CInt failing on a null quantity column, is shown as a
            ' critical message. The function then returns False, and any counts already changed
            ' stay changed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        Try
            ' The data source is detached first because Rows.Clear cannot remove rows from a bound
            ' grid.
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            ' The settings that follow are applied after GridStyling, so they win over any value
            ' it sets for the same properties.
            mCommon.GridStyling(dgv)
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = False
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' Row header resizing is disabled on the line above, so this fixed width of 22 stays
            ' in place.
            dgv.RowHeadersWidth = 22
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Columns are not generated from a data source, so the caller must add every column
            ' before binding data.
            dgv.AutoGenerateColumns = False
        Catch ex As Exception
        End Try
    End Sub
End Class
