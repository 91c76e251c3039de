' Shows delivery-method records in an editable grid, loads them through the oWS service and sends
' back only the changed rows. On load, the columns are built first, including a product combo
' filled from delivery products, and then the data view is bound. Cell validation records a
' blank-name error in the shared fields errothrown and ErrorMessage, and SaveChanges reads them
' before sending anything. After a save the grid is reloaded from a fresh list. Option Compare
' Text makes the string comparisons here, such as the blank-name checks, case-insensitive.
Option Compare Text
Imports System.Resources
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Exception
Imports Calritro.View.Common

Public Class frmDeliveryMethod
    Inherits callarel.frmBase

#Region " Private variables "

    ''' <summary>
    ''' Default view of tblDeliveryMethod in mdsDeliveryMethod and the grid's data source, so grid
    ''' edits land in that DataSet.
    ''' </summary>
    Private dvDeliveryMethod As DataView
    ''' <summary>
    ''' Holds the loaded list; SaveChanges calls GetChanges on it, so it must be the same DataSet
    ''' the grid is bound through.
    ''' </summary>
    Private mdsDeliveryMethod As DataSet
    ''' <summary>
    ''' Set by CellValidating and read by SaveChanges; only the most recently validated cell decides
    ''' its value.
    ''' </summary>
    Private errothrown As Boolean = False
    Private ErrorMessage As String = ""

#End Region

#Region "constractor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Private Function"

    ''' <summary>
    ''' Builds the combo list for the Product column. On an exception it shows the message and
    ''' returns Nothing, because no value is assigned on that path.
    ''' </summary>
    Private Function DeliveryProductList() As DataView
        Try

            Dim mdsDeliveryProductsList As DataSet = oWS.DeliveryProductDetails(0, cSession.LogedInSiteID, 1, cSession.DealerCode)

            Dim row As DataRow = mdsDeliveryProductsList.Tables(0).NewRow()

            ' A ProductID of 0 shows up in the combo as the translated "<<Not Set>>" entry
            ' inserted at the top of the list.
            row("ProductID") = 0
            row("Name") = TranslateText("<<Not Set>>")
            mdsDeliveryProductsList.Tables(0).Rows.InsertAt(row, 0)
            Return mdsDeliveryProductsList.Tables(0).DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.ApplicationName)
        End Try
    End Function

    ''' <summary>
    ''' Defines the columns by hand because AutoGenerateColumns is off. Each column binds through
    ''' its second argument, for example the "Product" header binds to ProductID. It must run before
    ''' AddToGrid binds the data.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    ' Clearing first keeps a repeat call from adding a second set of columns.
                    .Clear()

                    .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, _
                                                DataGridViewContentAlignment.MiddleLeft))

                    .Add(mCommon.AddDataGridViewColumn("Description", "Description", 185, _
                                                DataGridViewContentAlignment.MiddleLeft))
                    ' The combo shows each product's Name and stores its ProductID, taking its
                    ' items from DeliveryProductList.
                    .Add(mCommon.AddDataGridViewColumn("Product", "ProductID", 185, DataGridViewContentAlignment.MiddleLeft, _
                         False, mCommon.GridColumnType.ComboColumn, , , DeliveryProductList, "Name", "ProductID"))
                    .Add(mCommon.AddDataGridViewColumn("Returns", "bReturns", 75, DataGridViewContentAlignment.MiddleCenter, _
                        False, mCommon.GridColumnType.BoolColumn))
                    .Add(mCommon.AddDataGridViewColumn("Saturday Delivery", "bSaturdayDelivery", 75, DataGridViewContentAlignment.MiddleCenter, _
                         False, mCommon.GridColumnType.BoolColumn))
                    .Add(mCommon.AddDataGridViewColumn("Service Enhancement", "ServiceEnhancementCode", 85, _
                                                 DataGridViewContentAlignment.MiddleLeft))
                    .Add(mCommon.AddDataGridViewColumn("Class/Package", "ClassCode", 90, _
                                                 DataGridViewContentAlignment.MiddleLeft))
                    .Add(mCommon.AddDataGridViewColumn("Format (L/F/P)", "Format", 90, _
                                                 DataGridViewContentAlignment.MiddleLeft))

                End With
                ' Set per column so these two stay resizable while the grid-wide setting above
                ' turns resizing off for the rest.
                dgvResults.Columns("Name").Resizable = DataGridViewTriState.True
                dgvResults.Columns("Description").Resizable = DataGridViewTriState.True
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the whole list from the service and rebinds, discarding any unsaved edits in the old
    ''' DataSet.
    ''' </summary>
    Private Sub AddToGrid()
        Try
            mdsDeliveryMethod = ListDeliveryMethods()
            dvDeliveryMethod = mdsDeliveryMethod.Tables("tblDeliveryMethod").DefaultView()

            With dvDeliveryMethod
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With

            ' Clearing the source first makes the grid drop its old binding before it takes the
            ' new view.
            Me.dgvResults.DataSource = Nothing
            Me.dgvResults.DataSource = dvDeliveryMethod
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Function ListDeliveryMethods() As DataSet
        ListDeliveryMethods = oWS.DeliveryMethodsList(0, cSession.DealerCode)
    End Function
    ''' <summary>
    ''' Scans the first grid column, which is Name, treating DBNull as blank. It shows a message and
    ''' returns False at the first blank found; otherwise it returns True.
    ''' </summary>
    Private Function CheckBlank() As Boolean
        Try
            For Each row As DataGridViewRow In dgvResults.Rows
                If IIf(IsDBNull(row.Cells(0).Value), "", row.Cells(0).Value) = "" Then
                    ' Skips the last row, the grid's new-row placeholder. Example: 3 data rows
                    ' plus the placeholder give Count 4, so a blank at index 3 passes because 4 =
                    ' 3 + 1.
                    If dgvResults.Rows.Count <> row.Index + 1 Then
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information)
                        Return False
                    End If
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns Nothing on every path, since its return value is never assigned; callers use it only
    ''' for its side effects.
    ''' </summary>
    Public Function SaveChanges() As DataSet
        Try
            ' Commits the cell being edited and then the current row to the DataView, so those
            ' values reach the DataSet before GetChanges runs. The new-row placeholder is left
            ' alone.
            dgvResults.EndEdit()
            If dgvResults.CurrentRow IsNot Nothing AndAlso Not dgvResults.CurrentRow.IsNewRow Then Me.BindingContext(dgvResults.DataSource).EndCurrentEdit()
            If CheckBlank() = False Then Exit Function
            ' Relies on the last CellValidating result; a blank name flagged there blocks the save
            ' even if CheckBlank passed.
            If errothrown = False Then

                ' Returns Nothing when no row has been added, modified or deleted.
                Dim mdsChanges As DataSet = mdsDeliveryMethod.GetChanges
                If mdsChanges Is Nothing Then
                    MessageBox.Show("No changes found to save.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If

                If mdsChanges.Tables(0).Rows.Count > 0 Then
                    For Each drv As DataRow In mdsChanges.Tables(0).Rows
                        ' A deleted row's values cannot be written, so only added and modified
                        ' rows are stamped.
                        If drv.RowState <> DataRowState.Deleted Then
                            drv("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                    Next
                End If
                If Not mdsChanges Is Nothing Then
                    ' Only the changed rows are sent. The returned DataSet is replaced straight
                    ' away by the reload in AddToGrid.
                    mdsDeliveryMethod = oWS.DeliveryMethodsSave(mdsChanges, cSession.DealerCode)
                    MessageBox.Show("Saved successfully.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    AddToGrid()
                Else
                    MessageBox.Show("No changes found to save.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(ErrorMessage, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region " private functions"

    ''' <summary>
    ''' Columns must exist before the data is bound, so this order is required.
    ''' </summary>
    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub

#End Region

#Region "Form events"

    Private Sub frmDeliveryMethod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clears the error marks CellValidating left on every row. It does not reset errothrown.
    ''' </summary>
    Private Sub dgvResults_CancelRowEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvResults.CancelRowEdit
        For Each row As DataGridViewRow In dgvResults.Rows
            row.ErrorText = ""
        Next

    End Sub
    ''' <summary>
    ''' Asks before deleting an existing row, with No as the default button. Cancelling keeps both
    ''' the row and its DataRow; the placeholder row is never asked about.
    ''' </summary>
    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        If Not e.Row.IsNewRow Then
            Dim result As DialogResult = MessageBox.Show("Are you sure want to delete this record ?", cSession.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub
    Private Sub dgvResults_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValidated

    End Sub
    ''' <summary>
    ''' For the Name column it checks the text being entered (FormattedValue). For any other column
    ''' it checks the row's stored Name value, so leaving any cell of a row with a blank name flags
    ''' it. The new-row placeholder is always cleared.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "Name"
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then

                        If (e.FormattedValue.ToString().Trim() = "") Then

                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        Else
                            dgvResults.Rows(e.RowIndex).ErrorText = ""
                            errothrown = False
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then

                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If
                Case Else
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then

                        ' A DBNull value converts to an empty string here, so a never-filled Name
                        ' counts as blank.
                        If (dgvResults("Name", e.RowIndex).Value.ToString().Trim() = "") Then

                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            ' This branch only sets the error. It is cleared again only when the
                            ' Name cell itself validates as non-blank.
                            errothrown = True
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then

                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If
            End Select


        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Column index 2 is the Product combo, given the order of the columns added in
    ''' CreateGridColumnStyle.
    ''' </summary>
    Private Sub dgvResults_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dgvResults.CellToolTipTextNeeded
        Dim dr As DataGridViewRow
        Try
            If (e.RowIndex > -1) Then
                dr = Me.dgvResults.Rows(e.RowIndex)

                If (e.ColumnIndex = 2) Then
                    e.ToolTipText = "To add more delivery products into this list," & vbNewLine & "add products with product type 'Delivery' into products"

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handling this event, even with an empty body, stops the grid from showing its own default
    ''' error dialog for bad cell values.
    ''' </summary>
    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResults.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
