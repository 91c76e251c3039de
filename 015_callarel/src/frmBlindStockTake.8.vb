' Handles the button and link clicks of a blind stock take form: applying a counted quantity to
' the selected product, saving and completing the count through the web service, filtering the
' details grid by discrepancy type, and choosing rows for discrepancy generation. Two in-memory
' tables are kept in step: dtStockTakeDetail holds the rows that get saved, and dtDetailDisplay
' holds the same counts with product details and the bSelect flag, so every new or changed count
' is written to both. Completion merges only the changed rows of the four stock take tables into
' one DataSet, saves it, completes the stock take it returns, then reloads the display. The filter
' buttons record the active filter in iDescepancyTypeForExport: 0 for all, 1 for shortage, 2 for
' excess, 100 for both.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmBlindStockTake
    Inherits callarel.frmBase

    ''' <summary>
    ''' With text in the scan box the work goes to AddDataIntoGrid; otherwise the typed quantity is
    ''' applied to the selected product. An existing row with the same product, item status and
    ''' container or location has its count overwritten in both tables; if there is none, a new row
    ''' is added to both tables.
    ''' </summary>
    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click

        Try
            If txtScanItem.Text <> "" Then

                AddDataIntoGrid()
            Else
                Dim iQuantity As Integer = 0
                Dim sSearchString As String
                Dim dtrCurrentDB() As DataRow
                ' A quantity that isn't a whole number is ignored with no message.
                If Not Integer.TryParse(txtQuantity.Text.Trim, iQuantity) Then
                    Exit Sub
                End If

                ' Zero means no detail row is selected, so there is nothing to apply the quantity
                ' to.
                If iCurrentlySelectedDetailID = 0 Then
                    Exit Sub
                End If

                ' SelectedIndex 1 matches rows with no container, either null or 0. An index above
                ' 1 matches that container. Anything else, including index 0 or bin/bulk
                ' collapsed, matches on location instead.
                If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 1 Then
                    sSearchString = "ProductID=" & iCurrentlySelectedProductID & "And ItemStatusID =" & cmbItemStatus.SelectedValue & " AND ContainerID=" & cmbBinBulk.SelectedValue
                    ' CurrentRows leaves out deleted rows, so a removed count is not matched and
                    ' revived.
                    dtrCurrentDB = dtStockTakeDetail.Select(sSearchString, Nothing, DataViewRowState.CurrentRows)
                ElseIf bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex = 1 Then
                    sSearchString = "ProductID=" & iCurrentlySelectedProductID & "And ItemStatusID =" & cmbItemStatus.SelectedValue & " AND isnull(ContainerID,0)=0"
                    dtrCurrentDB = dtStockTakeDetail.Select(sSearchString, Nothing, DataViewRowState.CurrentRows)
                Else
                    sSearchString = "ProductID=" & iCurrentlySelectedProductID & "And ItemStatusID =" & cmbItemStatus.SelectedValue & " AND LocationID=" & cmbLocation2.SelectedValue
                    dtrCurrentDB = dtStockTakeDetail.Select(sSearchString, Nothing, DataViewRowState.CurrentRows)
                End If
                ' Only the first match is updated, and a quantity of zero or less leaves the
                ' existing row unchanged.
                If dtrCurrentDB.Length > 0 Then
                    If iQuantity <= 0 Then
                        If iQuantity <= 0 Then
                            Exit Sub
                        End If
                    End If
                    ' The count replaces the stored value rather than adding to it: a row at 5
                    ' that has 3 applied ends at 3.
                    dtrCurrentDB(0).Item("ScannedQty") = iQuantity
                    Dim dtrCurrentDBDetail As DataRow()
                    ' The display row is found by the selected detail ID plus item status, not by
                    ' product, so it must be the same row the search above matched.
                    dtrCurrentDBDetail = dtDetailDisplay.Select("StockTakeDetailID=" & iCurrentlySelectedDetailID & "And ItemStatusID =" & cmbItemStatus.SelectedValue, Nothing, DataViewRowState.CurrentRows)
                    If dtrCurrentDBDetail.Length > 0 Then
                        dtrCurrentDBDetail(0).Item("ScannedQty") = iQuantity
                    End If
                    dgvDetails.CurrentCell = Nothing
                    SetSelecteRow(iCurrentlySelectedDetailID, 0)
                Else
                    ' No matching row: a new one is built, but only when the selected product
                    ' exists in dtProduct; otherwise nothing is added and no message is shown.
                    Dim drowNew As DataRow
                    Dim drowDetailNew As DataRow
                    Dim dtrProduct As DataRow() = dtProduct.Select("ProductID=" & iCurrentlySelectedProductID)
                    If dtrProduct.Length > 0 Then
                        drowNew = dtStockTakeDetail.NewRow
                        ' The new row takes the current iStockTakeDetailID, and the counter is
                        ' lowered by one once both rows are added, so two rows added in a row get
                        ' IDs N and N-1 and never collide.
                        drowNew.Item("StockTakeDetailID") = iStockTakeDetailID
                        drowNew.Item("StockTakeID") = iBlindStockTakeID
                        drowNew.Item("ProductID") = dtrProduct(0).Item("ProductID")
                        drowNew.Item("ItemStatusID") = cmbItemStatus.SelectedValue
                        drowNew.Item("ScannedQty") = iQuantity
                        ' A new row starts with SystemQty 0 and DiscrepancyTypeID 1, the type that
                        ' the Shortage filter shows.
                        drowNew.Item("SystemQty") = 0
                        drowNew.Item("DiscrepancyTypeID") = 1
                        drowNew.Item("CreatedUserID") = cSession.LogedInEmployeeID

                        ' The container is written only when bin/bulk is expanded and a real
                        ' choice is made. Index 1 stores DBNull, which the isnull(ContainerID,0)=0
                        ' search above matches, so the next apply for the same product updates
                        ' this row instead of adding another.
                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drowNew("ContainerID") = DBNull.Value
                            Else
                                drowNew.Item("ContainerID") = cmbBinBulk.SelectedValue
                            End If
                        End If

                        ' Location is stored only when the location list has entries; otherwise
                        ' the column stays empty.
                        If cmbLocation2.Items.Count > 0 Then
                            drowNew("LocationID") = cmbLocation2.SelectedValue
                            drowNew("LocationName") = cmbLocation2.Text
                        End If

                        dtStockTakeDetail.Rows.Add(drowNew)

                        ' The display row copies the saved row's keys and counts and adds product
                        ' text. bHeader 1 with bTrackable 0 marks it as a product-level row, which
                        ' is the case discrepancy generation uses to send its StockTakeDetailID.
                        drowDetailNew = dtDetailDisplay.NewRow
                        drowDetailNew.Item("StockTakeDetailID") = iStockTakeDetailID
                        drowDetailNew.Item("StockTakeID") = iBlindStockTakeID
                        drowDetailNew.Item("ProductID") = dtrProduct(0).Item("ProductID")
                        drowDetailNew.Item("ScannedQty") = iQuantity
                        drowDetailNew.Item("SystemQty") = 0
                        drowDetailNew.Item("DiscrepancyTypeID") = 1
                        drowDetailNew.Item("bHeader") = 1
                        drowDetailNew.Item("ProductCode") = dtrProduct(0).Item("ProductCode")
                        drowDetailNew.Item("ProductName") = dtrProduct(0).Item("Name")
                        drowDetailNew.Item("ProductCategory") = GetProductCategoryName(dtrProduct(0).Item("ProductCategoryID"))
                        ' Item status 1 gives the text "In Stock"; any other value gives "Return
                        ' Pool".
                        drowDetailNew.Item("Status") = IIf(cmbItemStatus.SelectedValue = 1, "In Stock", "Return Pool")
                        drowDetailNew.Item("bTrackable") = 0
                        drowDetailNew.Item("bSelect") = 0
                        drowDetailNew.Item("StockTakeItemID") = 0
                        drowDetailNew.Item("ItemStatusID") = cmbItemStatus.SelectedValue

                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drowDetailNew("ContainerID") = DBNull.Value
                            Else
                                drowDetailNew.Item("ContainerID") = cmbBinBulk.SelectedValue
                            End If
                        End If
                        If cmbLocation2.Items.Count > 0 Then
                            drowDetailNew("LocationID") = cmbLocation2.SelectedValue
                            drowDetailNew("LocationName") = cmbLocation2.Text
                        End If

                        dtDetailDisplay.Rows.Add(drowDetailNew)

                        ' The new row is selected before the counter is lowered, so SetSelecteRow
                        ' still gets this row's ID.
                        SetGridImage()
                        SetSelecteRow(iStockTakeDetailID, 0)
                        iStockTakeDetailID -= 1
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button. It then saves the pending changes,
    ''' completes the stock take by the ID the save returned, reloads the display and, when a task
    ''' is linked, updates that task.
    ''' </summary>
    Private Sub btnComplete_Click(sender As System.Object, e As System.EventArgs) Handles btnComplete.Click
        Try
            If MsgBox("Are you sure you want to complete?", (MsgBoxStyle.Question + (MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)), "calritro connect") = DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim dsTmp As DataSet = New DataSet
            Dim iBlindStockTakeIDComplete As Integer

            ' These run before the changes are gathered, so anything they write into the stock
            ' take and department tables is included in the save.
            SetBlindStockTake()
            SetDepartmentTable()

            ' Only added, changed or deleted rows go into the DataSet; a table with no changes
            ' adds nothing, and a missing table is skipped.
            If Not dtStockTake Is Nothing AndAlso Not dtStockTake.GetChanges Is Nothing Then
                dsTmp.Merge(dtStockTake.GetChanges)
            End If

            If Not dtStockTakeDepartment Is Nothing AndAlso Not dtStockTakeDepartment.GetChanges Is Nothing Then
                dsTmp.Merge(dtStockTakeDepartment.GetChanges)
            End If

            If Not dtStockTakeDetail Is Nothing AndAlso Not dtStockTakeDetail.GetChanges Is Nothing Then
                dsTmp.Merge(dtStockTakeDetail.GetChanges)
            End If

            If Not dtStockTakeItem Is Nothing AndAlso Not dtStockTakeItem.GetChanges Is Nothing Then
                dsTmp.Merge(dtStockTakeItem.GetChanges)
            End If

            dsBlindStockTake = oWS.SaveBlindStockTake(dsTmp, cSession.DealerCode)

            ' The ID comes from the first tblStockTake row of the save result, with DBNull read as
            ' 0, so a stock take created by this save can be completed in the same click.
            iBlindStockTakeIDComplete = IIf(IsDBNull(dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID")) = True, 0, dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID"))


            dsBlindStockTake = oWS.CompleteBlindStockTake(iBlindStockTakeIDComplete, cSession.LogedInEmployeeID, cSession.DealerCode)

            If Not dsBlindStockTake Is Nothing Then
                If Not dsBlindStockTake.Tables("tblStockTake") Is Nothing Then
                    ' The completion result refreshes the form's stock take ID, and the display is
                    ' reloaded with the current bin/bulk setting.
                    BlindStockTakeID = IIf(IsDBNull(dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID")) = True, 0, dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID"))
                    DisplayBlindStickTake(iBlindStockTakeID, False, bExpandBinBulk)
                End If
            End If

            ' A linked task (TaskID above zero) is updated with the value 3 after completion.
            If TaskID > 0 Then
                oWS.TaskUpdate(3, TaskID, cSession.DealerCode)
            End If

            Me.Cursor = Cursors.Default
            MessageBox.Show("Successfully Completed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Resets the cursor on the error path too, since the earlier reset is skipped when an
            ' exception is thrown.
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Makes every grid row visible again and sets the export filter to 0 (all rows).
    ''' </summary>
    Private Sub btnAll_Click(sender As System.Object, e As System.EventArgs) Handles btnAll.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            For Each drow As DataGridViewRow In dgvDetails.Rows
                drow.Visible = True
            Next

            iDescepancyTypeForExport = 0

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows only rows whose DiscrepancyTypeID is 1 or 2; DBNull is read as 0, so rows without a
    ''' type are hidden. The export filter becomes 100 for this combined view.
    ''' </summary>
    Private Sub btnDiscrepancy_Click(sender As System.Object, e As System.EventArgs) Handles btnDiscrepancy.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The current cell is cleared first because DataGridView throws when a row holding the
            ' current cell is hidden.
            dgvDetails.CurrentCell = Nothing

            For Each drow As DataGridViewRow In dgvDetails.Rows
                If Not IIf(IsDBNull(drow.Cells("DiscrepancyTypeID").Value) = True, 0, drow.Cells("DiscrepancyTypeID").Value) = 1 AndAlso Not IIf(IsDBNull(drow.Cells("DiscrepancyTypeID").Value) = True, 0, drow.Cells("DiscrepancyTypeID").Value) = 2 Then
                    drow.Visible = False
                Else
                    drow.Visible = True
                End If
            Next

            iDescepancyTypeForExport = 100

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Shows only type 2 rows (excess), reading DBNull as 0, and sets the export filter to 2.
    ''' </summary>
    Private Sub btnExcess_Click(sender As System.Object, e As System.EventArgs) Handles btnExcess.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            dgvDetails.CurrentCell = Nothing

            For Each drow As DataGridViewRow In dgvDetails.Rows
                If IIf(IsDBNull(drow.Cells("DiscrepancyTypeID").Value) = True, 0, drow.Cells("DiscrepancyTypeID").Value) = 2 Then
                    drow.Visible = True
                Else
                    drow.Visible = False
                End If
            Next
            iDescepancyTypeForExport = 2
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows only type 1 rows (shortage), reading DBNull as 0, and sets the export filter to 1.
    ''' </summary>
    Private Sub btnShortage_Click(sender As System.Object, e As System.EventArgs) Handles btnShortage.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            dgvDetails.CurrentCell = Nothing
            For Each drow As DataGridViewRow In dgvDetails.Rows
                If IIf(IsDBNull(drow.Cells("DiscrepancyTypeID").Value) = True, 0, drow.Cells("DiscrepancyTypeID").Value) = 1 Then
                    drow.Visible = True
                Else
                    drow.Visible = False
                End If
            Next
            iDescepancyTypeForExport = 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds two comma-separated ID lists from the selected display rows and sends them to the web
    ''' service. Product-level rows that are not trackable give StockTakeDetailID; trackable item
    ''' rows give StockTakeItemID. For example, selecting detail 12 and items 40 and 41 sends "12,"
    ''' and "40,41,", with the trailing comma kept.
    ''' </summary>
    Private Sub btnGenerateDiscipencies_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerateDiscipencies.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sDetails As String = ""
            Dim sItems As String = ""

            If Not dtDetailDisplay Is Nothing AndAlso dtDetailDisplay.Rows.Count > 0 Then
                Dim dtrDiscrepancyDetails() As DataRow = dtDetailDisplay.Select("bSelect= 1", Nothing, DataViewRowState.CurrentRows)
                For iRow As Integer = 0 To dtrDiscrepancyDetails.Length - 1
                    Dim drow As DataRow = dtrDiscrepancyDetails(iRow)
                    ' Rows whose discrepancy was already generated are skipped, so choosing them
                    ' again sends nothing for them.
                    If drow.Item("bHeader") = True AndAlso drow.Item("bTrackable") = False AndAlso drow.Item("bDiscrepancyGenerated") = False Then
                        sDetails = sDetails & drow.Item("StockTakeDetailID") & ","
                    ElseIf drow.Item("bHeader") = False AndAlso drow.Item("bTrackable") = True AndAlso drow.Item("bDiscrepancyGenerated") = False Then
                        sItems = sItems & drow.Item("StockTakeItemID") & ","
                    End If

                Next
            End If

            ' Nothing qualifying was selected: the user is told, and the service is not called.
            If sDetails.Length > 0 Or sItems.Length > 0 Then
                If MsgBox("Are you sure you want to generate discrepancies for selected item(s)?", (MsgBoxStyle.Question + (MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)), "calritro connect") = DialogResult.Yes Then
                    dsBlindStockTake = oWS.GenerateDiscrepancies(sDetails, sItems, iBlindStockTakeID, cSession.LogedInEmployeeID, cSession.DealerCode)

                    If Not dsBlindStockTake Is Nothing Then
                        If Not dsBlindStockTake.Tables("tblStockTake") Is Nothing Then
                            BlindStockTakeID = IIf(IsDBNull(dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID")) = True, 0, dsBlindStockTake.Tables("tblStockTake").Rows(0)("StockTakeID"))
                            ' After generation the display is reloaded with bin/bulk collapsed,
                            ' whatever the current setting.
                            DisplayBlindStickTake(iBlindStockTakeID, False, False)
                        End If
                    End If

                    MsgBox("Discrepancy generated successfully.", MsgBoxStyle.Information, "calritro connect")
                Else
                    Exit Sub
                End If
            Else
                MsgBox("Please select product(s) or trackable item(s).", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MsgBox("Invalid inventory value.", MsgBoxStyle.Exclamation, "calritro connect")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works only on a completed stock take. It selects each row that has a discrepancy type other
    ''' than 0 and no generated discrepancy, reading DBNull as 0. Other rows keep their current
    ''' bSelect value; they are not cleared.
    ''' </summary>
    Private Sub lnkSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.bCompleted Then

                If Not dtDetailDisplay Is Nothing AndAlso dtDetailDisplay.Rows.Count > 0 Then
                    Dim dtrDiscrepancyDetails() As DataRow = dtDetailDisplay.Select("", Nothing, DataViewRowState.CurrentRows)
                    For iRow As Integer = 0 To dtrDiscrepancyDetails.Length - 1
                        Dim drow As DataRow = dtrDiscrepancyDetails(iRow)
                        If IIf(IsDBNull(drow.Item("bDiscrepancyGenerated")) = True, 0, drow.Item("bDiscrepancyGenerated")) = 0 AndAlso IIf(IsDBNull(drow.Item("DiscrepancyTypeID")) = True, 0, drow.Item("DiscrepancyTypeID")) <> 0 Then
                            drow.Item("bSelect") = True
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works only on a completed stock take, and clears bSelect on every current display row
    ''' whatever its discrepancy state.
    ''' </summary>
    Private Sub lnkSelectNone_Click(sender As System.Object, e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.bCompleted Then
                If Not dtDetailDisplay Is Nothing AndAlso dtDetailDisplay.Rows.Count > 0 Then
                    Dim dtrDiscrepancyDetails() As DataRow = dtDetailDisplay.Select("", Nothing, DataViewRowState.CurrentRows)
                    For iRow As Integer = 0 To dtrDiscrepancyDetails.Length - 1
                        Dim drow As DataRow = dtrDiscrepancyDetails(iRow)
                        drow.Item("bSelect") = False
                    Next
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
