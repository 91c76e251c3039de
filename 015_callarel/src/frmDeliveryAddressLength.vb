' Lets the user view and edit a maximum length per address category for one supplier, storing the
' data through the oWS service with the session's dealer code. On load, the service dataset is
' fetched for the supplier, a new row is appended to the first table for every row of the second
' table, and a view sorted by name is bound to the grid. Cell validation accepts only blank or
' non-negative whole numbers for the max length. Saving sends edited rows, plus appended rows that
' have a max length, to the service, then reloads and rebinds. SuplierID must be set before the
' form loads, because loading and saving both read it.
Option Compare Text
Imports Calritro.View.Common

Public Class frmDeliveryAddressLength


    ''' <summary>
    ''' Backing field for SuplierID; it is used as the supplier for the service calls and is stamped
    ''' onto every appended and saved row.
    ''' </summary>
    Private iSuplierID As Integer
    ''' <summary>
    ''' Holds the tables tblDeliveryAddressLength and tblDeliveryAddressLength1; it is replaced on
    ''' every load and is Nothing after a failed load.
    ''' </summary>
    Private mdsDeliveryAddressLength As DataSet
    Public Property SuplierID() As Integer
        Get
            Return Me.iSuplierID
        End Get
        Set(ByVal Value As Integer)
            iSuplierID = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the MaxLength column is checked, and a blank value passes. For example, "abc" fails
    ''' TryParse, "-3" parses but is negative, and "0" is accepted; setting e.Cancel keeps the user
    ''' in the cell until the value is corrected.
    ''' </summary>
    Private Sub dgvDeliveryAddressLength_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDeliveryAddressLength.CellValidating
        Try
            If (Me.dgvDeliveryAddressLength.Columns(e.ColumnIndex).Name = "MaxLength" AndAlso e.FormattedValue.ToString().Trim() <> "") Then
                Dim imxLenth As Integer = 0
                If Integer.TryParse(e.FormattedValue.ToString().Trim(), imxLenth) = True Then

                    If imxLenth < 0 Then
                        mCommon.MsgBox("Max length not in correct format.", MsgBoxStyle.Information, "salestar connect")
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("Max length not in correct format.", MsgBoxStyle.Information, "salestar connect")
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The load must come first, because binding reads the dataset it fills.
    ''' </summary>
    Private Sub frmDeliveryAddressLength_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadDeliverAddressLength(iSuplierID) 'getting deliver address length data.
            BindDeliveryAddressLength() 'binding deliver address length data to grid
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges() 'saving delivery address length data
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error) 'showing error message
        End Try
    End Sub
    ''' <summary>
    ''' Appended rows get the supplier, category ID and name but no MaxLength or
    ''' SupplierDeliverAddresslengthID, and they stay in the Added state. SaveChanges relies on this
    ''' to tell them apart from loaded rows.
    ''' </summary>
    Private Sub BindDeliveryAddressLength()

        Try
            ' Detaches the old view before the table is changed and rebound, since this runs again
            ' after every save.
            dgvDeliveryAddressLength.DataSource = Nothing
            Dim dv As DataView = mdsDeliveryAddressLength.Tables("tblDeliveryAddressLength").DefaultView
            Dim dRow As DataRow
            Dim dRow1 As DataRow
            For Each dRow1 In mdsDeliveryAddressLength.Tables("tblDeliveryAddressLength1").Rows
                dRow = dv.Table.NewRow
                dRow("SupplierID") = iSuplierID
                dRow("AddressCategoryID") = dRow1("AddressCategoryID")
                dRow("Name") = dRow1("Name")
                dv.Table.Rows.Add(dRow)
            Next
            dv.Sort = "Name" 'sort by name
            dgvDeliveryAddressLength.DataSource = dv
            ' Columns and colours are applied after binding, so the colouring pass finds the rows
            ' already present.
            CreateGridColumnStyleDeliveryAddressLength()
            GridStylingSetEditableColor(dgvDeliveryAddressLength)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CreateGridColumnStyleDeliveryAddressLength()

        Try

            dgvDeliveryAddressLength.AutoGenerateColumns = False
            Call mCommon.GridStyling(dgvDeliveryAddressLength)

            With dgvDeliveryAddressLength.Columns

                ' Clears the columns from any earlier bind so that repeated binds do not duplicate
                ' them.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Address Category", "Name", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Max Length", "MaxLength", 100, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Clones each editable cell's style and applies only the new back colour, so the cell's other
    ''' style settings are kept. Rows added to the grid after this call are not tinted.
    ''' </summary>
    Public Sub GridStylingSetEditableColor(ByRef dgv As DataGridView)
        Try
            Dim oRow As DataGridViewRow
            Dim oCell As DataGridViewCell
            Dim oStyle As DataGridViewCellStyle

            For Each oRow In dgv.Rows
                For Each oCell In oRow.Cells
                    If oCell.ReadOnly = False Then
                        oStyle = oCell.Style.Clone()
                        oStyle.BackColor = mCommon.EditableGridColumnColour
                        oCell.Style.ApplyStyle(oStyle)
                    End If
                Next
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SaveChanges()

        Try
            'getting changed records from the dataset to save it in the database
            Dim dsChanges As DataSet = mdsDeliveryAddressLength.GetChanges(DataRowState.Modified)
            ' GetChanges returns Nothing when no row was modified. The clone gives an empty table
            ' with the same schema, so the loop below still has a table to add to.
            If IsNothing(dsChanges) Then dsChanges = mdsDeliveryAddressLength.Clone
            Dim dRow As DataRow
            Dim dRowNew As DataRow
            ' Appended rows are in the Added state and so are not picked up by
            ' GetChanges(Modified). This loop copies them into the change set instead.
            For Each dRow In mdsDeliveryAddressLength.Tables(0).Rows
                ' A row qualifies only when it has no ID yet and a max length was entered. For
                ' example, a category row with a blank ID and MaxLength 40 is copied, while one
                ' left blank is skipped.
                If dRow("SupplierDeliverAddresslengthID").ToString().Trim() = "" And dRow("MaxLength").ToString().Trim() <> "" Then
                    dRowNew = dsChanges.Tables(0).NewRow
                    dRowNew("SupplierID") = iSuplierID
                    dRowNew("AddressCategoryID") = dRow("AddressCategoryID")
                    dRowNew("MaxLength") = dRow("MaxLength")
                    dsChanges.Tables(0).Rows.Add(dRowNew)
                End If
            Next
            'calling method to save the changed delivery address length data to database
            If dsChanges.HasChanges() Then
                oWS.DeliveryAddressLengthSave(dsChanges, cSession.DealerCode)
                ' Reloading replaces the dataset and discards the local Added and Modified states
                ' before the grid is rebound.
                LoadDeliverAddressLength(iSuplierID)
                ' If the reload failed, the grid is emptied and no success message is shown.
                If mdsDeliveryAddressLength Is Nothing Then
                    dgvDeliveryAddressLength.DataSource = Nothing
                    Exit Sub
                End If
                BindDeliveryAddressLength() 'binding delivery address length data to grid
                MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("No changes found to save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The parameter shadows the field of the same meaning; callers pass iSuplierID.
    ''' </summary>
    Private Sub LoadDeliverAddressLength(ByVal SupplierID As Integer)
        'loading data
        Try
            ' On failure the error is shown here and mdsDeliveryAddressLength is set to Nothing.
            mdsDeliveryAddressLength = oWS.ViewDeliverAddressLength(SupplierID, cSession.DealerCode)
        Catch ex As Exception
            mdsDeliveryAddressLength = Nothing
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
