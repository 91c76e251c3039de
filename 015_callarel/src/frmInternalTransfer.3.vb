' Loads products for an internal stock transfer into dgvResults through the web service oWS,
' always scoped to the session's dealer code. SearchProduct branches on mintSearchBy: 0 filters by
' location, status and text; 1 uses the GRN and batch bound by LoadBatchNumbers; 2 adds one
' scanned serial number's row to the products already shown. Each search first reloads the
' container, inventory and audit datasets into form fields. BindTrackableItems gathers trackable
' items from mdsSelectedTrackableItems into mdsTrackableItems. Option Compare Text makes string
' comparisons here, such as the "<< All >>" check, case-insensitive.
Option Compare Text

#Region "Imports"

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.ComponentModel.Design
Imports System.Drawing.Printing

#End Region

Partial Public Class frmInternalTransfer
    Inherits frmBase

#Region "Windows Form Designer generated code "

#End Region

#Region "Declarations"

#End Region

#Region "Methods"

    Private Sub LoadBatchNumbers(ByVal iGRNID As Integer)
        Try
            If (iGRNID <> 0) Then
                ' The parameter only decides whether to load; the request itself uses mintGRNID,
                ' so that field must already hold the GRN.
                Dim dsGRNBatchNumbers As DataSet = oWS.GRNBatchNumbers(mintGRNID, cSession.DealerCode)
                If dsGRNBatchNumbers.Tables("tblGRNBatchNumbers").Rows.Count > 0 Then
                    ' mbLoadBatchNo stays False for the whole rebind and is set True again only
                    ' after index 0 is selected.
                    mbLoadBatchNo = False
                    Dim drNew As DataRow = dsGRNBatchNumbers.Tables("tblGRNBatchNumbers").NewRow
                    drNew("BatchNumber") = mCommon.TranslateText("<< All >>", "")
                    ' A placeholder row is put at index 0, so the combo opens on "All";
                    ' SearchProduct sends batch "0" when this text is selected.
                    dsGRNBatchNumbers.Tables("tblGRNBatchNumbers").Rows.InsertAt(drNew, 0)
                    With cmbBatchNo
                        ' Tables(0) is expected to be tblGRNBatchNumbers, the table that just got
                        ' the placeholder row.
                        .DataSource = dsGRNBatchNumbers.Tables(0).DefaultView
                        .DisplayMember = "BatchNumber"
                        .ValueMember = "BatchNumber"
                    End With
                    cmbBatchNo.SelectedIndex = 0
                    mbLoadBatchNo = True
                    ' The text filters are cleared because a batch search (case 1) sends empty
                    ' strings in their place.
                    txtProduct.Text = ""
                    txtTrackableDetails.Text = ""
                End If
            Else
                ' A GRN of 0 unbinds the combo and resets mintGRNID.
                cmbBatchNo.DataSource = Nothing
                mintGRNID = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SearchProduct()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim iRowNo As Integer
            ' These reference datasets are replaced on every search, with -1 passed for each
            ' filter argument.
            mdsInventoryContainer = New DataSet
            mdsInventoryContainer.Merge(oWS.InventoryContainerList(-1, -1, -1, -1, -1, cSession.DealerCode))
            mdsInventory = New DataSet
            mdsInventory.Merge(oWS.InventoryList(-1, -1, cSession.DealerCode))
            mdsInventoryAudit = New DataSet
            mdsInventoryAudit.Merge(oWS.InventoryAuditWithAuditDetailList(-1, -1, -1, cSession.DealerCode))

            Select Case mintSearchBy
                Case 0
                    mdsProducts = New DataSet
                    mdsTrackableItems = New DataSet
                    mintGRNID = 0
                    ' This search resets the GRN and passes GRN 0 and batch "0", so only the
                    ' location, status and trimmed text filters apply.
                    mdsProducts = oWS.InternalTransferProductList(cSession.LogedInSiteID, cmbLocation.SelectedValue, cmbFilterStatus.SelectedValue, txtProduct.Text.Trim(), txtTrackableDetails.Text.Trim(), 0, "0", cSession.DealerCode)
                Case 1
                    mdsProducts = New DataSet
                    mdsTrackableItems = New DataSet
                    ' If the translated "<< All >>" entry is selected, "0" is sent; otherwise the
                    ' selected batch number string is sent.
                    mdsProducts = oWS.InternalTransferProductList(cSession.LogedInSiteID, 0, 0, "", "", mintGRNID, IIf(cmbBatchNo.SelectedValue = mCommon.TranslateText("<< All >>", ""), "0", cmbBatchNo.SelectedValue), cSession.DealerCode)
                Case 2
                    Dim dsBarcode As New DataSet
                    mintGRNID = 0
                    ' The serial number goes in the trackable-details argument, and GRN and batch
                    ' are zeroed.
                    dsBarcode = oWS.InternalTransferProductList(cSession.LogedInSiteID, 0, 0, "", txtSerialNumber.Text.Trim(), 0, "0", cSession.DealerCode)
                    If dsBarcode.Tables("tblInternalTransferProductList").Rows.Count > 0 Then
                        ' On the first scan the result becomes the whole product set, and iRowNo
                        ' stays 0, so the first row is selected.
                        If mdsProducts.Tables.Count = 0 Then
                            mdsProducts = New DataSet
                            mdsProducts = dsBarcode
                            Dim dc As DataColumn = New DataColumn
                            dc.DefaultValue = False
                            dc.DataType = GetType(Boolean)
                            dc.ColumnName = "bIsSelect"
                            mdsProducts.Tables("tblInternalTransferProductList").Columns.Add(dc)
                            dgvResults.DataSource = mdsProducts.Tables("tblInternalTransferProductList").DefaultView
                            CreateGridColumnStyle()
                            mCommon.GridStylingSetEditableColor(dgvResults)
                        Else
                            Dim dtTrackable As DataTable = dsBarcode.Tables("tblInternalTransferProductList")
                            ' For example, ProductID 12, LocationID 3, ItemStatusID 1 and a null
                            ' container give "ProductID=12 And LocationID=3 And ItemStatusID=1 And
                            ' ContainerID is null".
                            Dim drow() As DataRow = mdsProducts.Tables(0).Select("ProductID=" & dtTrackable.Rows(0).Item("ProductID") & " And LocationID=" & dtTrackable.Rows(0).Item("LocationID") & " And ItemStatusID=" & dtTrackable.Rows(0).Item("ItemStatusID") & " And ContainerID" & IIf(IsDBNull(dtTrackable.Rows(0).Item("ContainerID")), " is null", "=" & dtTrackable.Rows(0).Item("ContainerID") & ""))
                            If (drow.Length = 0) Then
                                ' The row is merged only if no matching row exists, so scanning
                                ' several items of the same product, location, status and
                                ' container adds one row.
                                mdsProducts.Tables(0).Merge(dtTrackable)
                            End If
                            Dim dr() As DataRow = mdsProducts.Tables(0).Select("ProductID=" & dtTrackable.Rows(0).Item("ProductID") & " And LocationID=" & dtTrackable.Rows(0).Item("LocationID") & " And ItemStatusID=" & dtTrackable.Rows(0).Item("ItemStatusID") & " And ContainerID" & IIf(IsDBNull(dtTrackable.Rows(0).Item("ContainerID")), " is null", "=" & dtTrackable.Rows(0).Item("ContainerID") & ""))
                            ' The match is searched again after the merge so the row index can be
                            ' found; this table index is then used as the grid row index.
                            iRowNo = mdsProducts.Tables("tblInternalTransferProductList").Rows.IndexOf(dr(0))
                        End If
                    Else
                        MessageBox.Show("Trackable item not found.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Leaving early still runs the Finally block, which restores the cursor.
                        Exit Sub
                    End If
                    chkSelectAll.Checked = False
                    For Each dg As DataGridViewRow In dgvResults.Rows
                        If dg.Cells("bTrackable").Value = True Then
                            ' Trackable rows get their transfer quantity locked, and rows whose
                            ' NewItemStatusID is 2 get that cell locked.
                            dg.Cells("TranferQuantity").ReadOnly = True
                        End If
                        If dg.Cells("NewItemStatusID").Value = 2 Then
                            dg.Cells("NewItemStatusID").ReadOnly = True
                        End If
                    Next
                    ' The focus moves to column index 5 of the scanned product's row, and the row
                    ' is selected before its trackable numbers are shown.
                    dgvResults.CurrentCell = dgvResults.Rows(iRowNo).Cells(5)
                    dgvResults.Rows(iRowNo).Selected = True
                    ShowTrackableNumbers(txtSerialNumber.Text.Trim())
            End Select
            ' Cases 0 and 1 have just replaced mdsProducts, so the bIsSelect column must be added
            ' again; case 2 handled its own binding above.
            If (mintSearchBy <> 2) Then
                chkSelectAll.Checked = False
                Dim dc As DataColumn = New DataColumn
                dc.DefaultValue = False
                dc.DataType = GetType(Boolean)
                dc.ColumnName = "bIsSelect"
                mdsProducts.Tables(0).Columns.Add(dc)
                mdvProductsView = mdsProducts.Tables("tblInternalTransferProductList").DefaultView
                dgvResults.DataSource = mdvProductsView
                CreateGridColumnStyle()
                mCommon.GridStylingSetEditableColor(dgvResults)
                For Each dg As DataGridViewRow In dgvResults.Rows
                    If dg.Cells("bTrackable").Value = True Then
                        dg.Cells("TranferQuantity").ReadOnly = True
                    End If
                    If dg.Cells("NewItemStatusID").Value = 2 Then
                        dg.Cells("NewItemStatusID").ReadOnly = True
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BindTrackableItems(ByVal iProductid As Integer, ByVal iItemStatus As Integer, ByVal iContainerID As Integer)
        Try
            If mdsTrackableItems Is Nothing Then
                ' On the first call, Clone copies only the schema, and the merge then adds every
                ' row, selected or not.
                mdsTrackableItems = Me.mdsSelectedTrackableItems.Clone
                mdsTrackableItems.Merge(Me.mdsSelectedTrackableItems.Tables(0))
            Else
                ' Later calls add only rows with isSelected = True. Because SearchProduct cases 0
                ' and 1 set this field to an empty DataSet, not Nothing, this branch is the one
                ' that runs after them.
                mdsTrackableItems.Merge(Me.mdsSelectedTrackableItems.Tables(0).Select("isSelected = True"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
