' Drives the internal transfer screen: on load it reads system setting 44 into mbBinBulkActive,
' fills the location and item-status combos from web-service lookups and styles the results grid.
' Products are found through three entry points (Search button, GRN reference or batch, scanned
' serial number); each sets mintSearchBy first and then calls SearchProduct. mintGRNID,
' mintSearchBy, mdsProducts and mdsLookdUp are shared by these handlers, so a GRN lookup must set
' mintGRNID before batch numbers are loaded. Grid events keep each row's bIsSelect tick in line
' with its TranferQuantity and open trackable-number selection for trackable rows. Apply runs
' Validated and only then ApplyChange.
Option Compare Text
Option Explicit On

Imports System.Data.SqlTypes
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Strings
Imports Calritro.View.Common


Partial Public Class frmInternalTransfer
    Inherits frmBase

#Region "Controls"

#End Region

#Region "Properties"

    ''' <summary>
    ''' A default property with a parameter: the getter ignores GRNRef and returns the stored ID,
    ''' while the setter stores the ID and also writes GRNRef into txtGRNRef. For example, Me("R1")
    ''' = 57 leaves mintGRNID at 57 and the text box showing "R1".
    ''' </summary>
    Default Public Property GRNID(ByVal GRNRef As String) As Integer
        Get
            Return mintGRNID
        End Get
        Set(ByVal value As Integer)
            mintGRNID = value
            txtGRNRef.Text = GRNRef
        End Set
    End Property

    Public Property dsTrackables() As DataSet
        Get
            Return mdsTrackableItems
        End Get
        Set(ByVal Value As DataSet)
            ' The caller's DataSet is not kept. A fresh DataSet receives only the rows of its
            ' first table whose bisSelect is True, so unselected trackables never reach this form.
            mdsTrackableItems = New DataSet
            mdsTrackableItems.Merge(Value.Tables(0).Select("bisSelect = True"))
        End Set
    End Property
    Public Property dsSelectedProduct() As DataSet
        Get
            Return mdsSelectedProduct
        End Get
        Set(ByVal value As DataSet)
            mdsSelectedProduct = value
        End Set
    End Property

#End Region

#Region "GRN Search"
    Private Sub btnGRNSerch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGRNSerch.Click

        Dim ofrmGRNSearch As frmGRNSearch
        Dim otblGRNSearch As DataTable
        Try
            ' Clearing the ID and the batch list first means a failed or cancelled lookup cannot
            ' leave an earlier GRN's ID or batches in place.
            Me.mintGRNID = 0
            cmbBatchNo.DataSource = Nothing

            ' With no reference typed, the modal search dialog is shown with this form as its
            ' owner. The batch load below runs only if the text box is non-empty once the dialog
            ' closes.
            If txtGRNRef.Text.Trim = "" Then
                ofrmGRNSearch = New frmGRNSearch
                ofrmGRNSearch.CalritroOwner = Me
                ofrmGRNSearch.StartPosition = FormStartPosition.CenterScreen
                ofrmGRNSearch.WindowState = FormWindowState.Normal
                ofrmGRNSearch.ShowDialog()
                ofrmGRNSearch.Dispose()
            Else
                Me.Cursor = Cursors.WaitCursor
                ' Only the first returned row's GRNID is used when a reference matches more than
                ' one GRN.
                otblGRNSearch = Common.oWS.GRNSearchByGRNRef(Me.txtGRNRef.Text.Trim, cSession.DealerCode).Tables(0)
                If otblGRNSearch.Rows.Count > 0 Then
                    Me.mintGRNID = CInt(otblGRNSearch.Rows(0)("GRNID"))
                Else
                    MessageBox.Show("GRN reference cannot be found.", _
                                     "calritro connect", _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Exclamation)
                    Me.cmbBatchNo.DataSource = Nothing
                    Me.dgvResults.DataSource = Nothing
                    Me.mintGRNID = 0
                    Exit Sub
                End If
            End If
            ' The text is tested again because the dialog path may have filled txtGRNRef through
            ' the GRNID setter. The batch numbers are loaded before SearchProduct, using the ID
            ' just resolved.
            If txtGRNRef.Text.Trim <> "" Then
                LoadBatchNumbers(Me.mintGRNID)
                mintSearchBy = 1
                SearchProduct()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs on the Exit Sub path too, so the wait cursor from the direct lookup is
            ' always reset.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Form Load"

    Private Sub frmInternalTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("internal transfer", "")
            txtSite.Text = cSession.LogedInSiteName
            ' Bin/bulk handling depends on setting 44. If that row is missing, it defaults to
            ' False instead of failing.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mbBinBulkActive = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
            Else
                mbBinBulkActive = False
            End If
            ' The lookups are loaded before the grid columns are built and styled.
            LoadLookUp()
            CreateGridColumnStyle()
            mCommon.GridStyling(Me.dgvResults)
            Me.txtSerialNumber.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Button Click"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                                    "calritro connect", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Me.ShowTrackableNumbers("")

        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            mintSearchBy = 0
            SearchProduct()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Grid Events"

    Private Sub dgvResults_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellClick

        Try
            ' Header and row-header clicks report an index of -1 and are ignored.
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            If dgvResults.Columns(e.ColumnIndex).Name = "bIsSelect" Then
                ' Cell 0 is treated as the selection tick. Ticking a trackable row first opens the
                ' trackable-number picker with no filter; unticking just clears the tick.
                If dgvResults.Rows(e.RowIndex).Cells(0).Value = False Then
                    If dgvResults("bTrackable", e.RowIndex).Value = True Then
                        ShowTrackableNumbers("")
                    End If
                    dgvResults.Rows(e.RowIndex).Cells(0).Value = True
                Else
                    dgvResults.Rows(e.RowIndex).Cells(0).Value = False
                End If
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick

        Try
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub

            ' Only a double-click on the quantity cell of a trackable row opens the picker.
            ' Quantities of other rows are edited in place.
            If dgvResults.Columns(e.ColumnIndex).Name = "TranferQuantity" And dgvResults("bTrackable", e.RowIndex).Value = True Then
                ShowTrackableNumbers("")

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)

        End Try
    End Sub

#End Region

#Region "Apply Internal transfer"

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Try
            ' Nothing is applied unless Validated returns True.
            If Not Validated() Then Exit Sub
            ApplyChange()

        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                    "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Text"
    Private Sub txtGRNRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGRNRef.KeyPress
        Try
            ' On Enter, an empty reference clears the batch list and the GRN ID. Otherwise it
            ' searches by GRN with whatever mintGRNID currently holds, without resolving the
            ' reference or reloading batches the way the search button does.
            If Asc(e.KeyChar) = Keys.Enter Then
                If txtGRNRef.Text.Trim = "" Then
                    cmbBatchNo.DataSource = Nothing
                    mintGRNID = 0
                Else
                    mintSearchBy = 1
                    SearchProduct()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "CHECKBOX"

    Private Sub chkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.Click
        Dim odrRow As DataRow
        Try
            If Not mdsProducts Is Nothing AndAlso mdsProducts.Tables.Count > 0 Then
                ' Every row of the product table gets the checkbox's state. Nothing happens when
                ' no products have been loaded.
                For Each odrRow In mdsProducts.Tables("tblInternalTransferProductList").Rows
                    odrRow("bIsSelect") = chkSelectAll.Checked

                Next

            End If
        Catch ex As Exception
            ' Unlike the other handlers, this one rethrows the error instead of showing it.
            Throw ex
        End Try

    End Sub
#End Region

    Private Sub cmbBatchNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBatchNo.SelectedIndexChanged
        Try
            ' A batch change triggers a GRN search only when a reference is present and
            ' mbLoadBatchNo is True.
            If Me.txtGRNRef.Text <> "" AndAlso mbLoadBatchNo Then
                mintSearchBy = 1
                SearchProduct()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Enter Serial Number"

    Private Sub txtSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSerialNumber.KeyPress

        Try
            If e.KeyChar = ControlChars.Cr Then

                If txtSerialNumber.Text.Trim.Length <> 0 Then

                    Cursor = Cursors.WaitCursor

                    ' Switching into serial mode from another mode discards the earlier results.
                    ' Consecutive scans keep mdsProducts and the grid as they are.
                    If mintSearchBy <> 2 Then
                        mintSearchBy = 2
                        mdsProducts = New DataSet
                        dgvResults.DataSource = Nothing

                    End If
                    SearchProduct()
                    ' The box is cleared and refocused after each search so the next serial can be
                    ' scanned straight away.
                    txtSerialNumber.Text = ""

                    Cursor = Cursors.Default

                Else
                    MessageBox.Show("Please enter a trackable number to search.", _
                                    "calritro connect", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)

                End If
                Me.txtSerialNumber.Focus()

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                                  "calritro connect", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Commit Edit Mode"
    Private Sub dgvResults_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.CurrentCellDirtyStateChanged
        Try
            If CType(sender, DataGridView).Name = "dgvResults" Then
                ' Boolean (checkbox) cells are committed as soon as they change, so the new tick
                ' reaches the bound data without waiting for the cell to lose focus.
                If dgvResults.CurrentCell.ValueType Is Type.GetType("System.Boolean") Then
                    dgvResults.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Grid RowValidating"
    Private Sub dgvResults_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvResults.RowValidating
        Try
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            ' The quantity sets the tick: 0 unticks the row and any other value, such as 3, ticks
            ' it.
            If dgvResults("TranferQuantity", e.RowIndex).Value = 0 Then
                dgvResults("bIsSelect", e.RowIndex).Value = False
            Else
                dgvResults("bIsSelect", e.RowIndex).Value = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
#End Region

#Region "LoadLookUp Table/Data"
    Private Sub LoadLookUp()
        Try
            ' The site's locations, the item statuses and the bin/bulk list are merged into one
            ' DataSet that the rest of the form reads by table name.
            mdsLookdUp = New DataSet
            mdsLookdUp.Merge(Common.oWS.SiteLocationList(cSession.LogedInSiteID, True, False, False, False, cSession.DealerCode))
            mdsLookdUp.Merge(Common.oWS.ItemStatusList(0, cSession.DealerCode))
            mdsLookdUp.Merge(Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode))

            Dim otblLocation As DataTable = New DataTable
            Dim odrRow As DataRow

            ' The "All" entry (ID 0) is added to a copy, so tblLocation in mdsLookdUp stays
            ' unchanged. Rows.Add places it last in the combo.
            otblLocation.Merge(mdsLookdUp.Tables("tblLocation"))
            odrRow = otblLocation.NewRow
            odrRow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            odrRow("LocationID") = 0
            otblLocation.Rows.Add(odrRow)

            With cmbLocation
                .DataSource = otblLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            ' The first location flagged as the default GRN receive location is preselected. When
            ' none is flagged, mintGRNReceiveLocationID is -1 and the combo keeps its default
            ' selection.
            If mdsLookdUp.Tables("tblLocation").Select("isDefaultGRNReceive=True").Length > 0 Then
                Me.mintGRNReceiveLocationID = CInt(mdsLookdUp.Tables("tblLocation").Select("isDefaultGRNReceive=True")(0)("LocationID"))
                Me.cmbLocation.SelectedValue = Me.mintGRNReceiveLocationID
            Else
                Me.mintGRNReceiveLocationID = -1
            End If

            'Add empty row as first row
            'Load Item status combobox
            odrRow = mdsLookdUp.Tables("tblItemStatus").NewRow
            odrRow("ItemStatusID") = 0
            odrRow("Description") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            ' Unlike the location list, this "All" row (ID 0) goes into the shared status table
            ' itself, at position 0 so it is listed first.
            mdsLookdUp.Tables("tblItemStatus").Rows.InsertAt(odrRow, 0)

            ' The filter combo offers only these status IDs, with 0 being the "All" row added
            ' above.
            mdvFilterStatus = New DataView(mdsLookdUp.Tables("tblItemStatus"), "ItemStatusID IN (0, 1, 2, 6, 16)", "", DataViewRowState.CurrentRows)

            With cmbFilterStatus
                .DisplayMember = "Description"
                .ValueMember = "ItemStatusID"
                .DataSource = mdvFilterStatus
            End With
            ' The filter starts on status 1 rather than on "All".
            cmbFilterStatus.SelectedValue = 1

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
