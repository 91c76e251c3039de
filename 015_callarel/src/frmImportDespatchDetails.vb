' Lets the user pick a text file of despatch tracking numbers, shows its rows in a read-only grid
' and sends the changed rows to a web service. The service's per-despatch results are used to
' shade failed rows and report a success count. For each despatch ID returned, despatch and sale
' order data are fetched and a despatch email is sent. The Load handler must build the grid
' columns before any data is bound, and clear runs before each new file is opened. Option Compare
' Text makes this file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmImportDespatchDetails

#Region "Declarations"

    ''' <summary>
    ''' Created up front, so it is not Nothing until something replaces it. btnImport_Click relies
    ''' on its pending changes to decide what to send.
    ''' </summary>
    Private mdsOpenData As New DataSet
    ''' <summary>
    ''' Default view of the first table in mdsOpenData, kept so the grid stays bound to one view.
    ''' </summary>
    Private dvSearchData As DataView

#End Region

#Region "Methods"

    ''' <summary>
    ''' Empties the rows but keeps the table's columns, so a later file can reuse the schema. It
    ''' also re-enables import, which btnImport_Click turns off after a run.
    ''' </summary>
    Private Sub clear()
        Try
            If Not mdsOpenData Is Nothing Then
                If mdsOpenData.Tables.Count > 0 Then
                    mdsOpenData.Tables(0).Rows.Clear()
                End If
            End If
            Me.txtPath.Text = ""
            Me.btnImport.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If mdsOpenData has no tables, Tables(0) throws and the error is shown instead of binding.
    ''' </summary>
    Private Sub LoadData()
        Try


            ' The view blocks edits, deletes and new rows, so grid users cannot change the
            ' imported data.
            dvSearchData = mdsOpenData.Tables(0).DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With

            dgImport.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyleUserTarget()
        'Turn Of Auto Genarte Column To Add Columns By Code
        'Creat New Data Grid Text Box Cell

        Try

            ' Auto-generation is off, so only the two columns added below appear. The lookup in
            ' btnImport_Click reads the grid column named "DespatchRef".
            GridStyling(dgImport)

            dgImport.AllowUserToAddRows = False
            dgImport.AllowUserToDeleteRows = False
            dgImport.AutoGenerateColumns = False
            dgImport.MultiSelect = False
            dgImport.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgImport.AllowUserToResizeColumns = True
            dgImport.RowHeadersWidth = 22
            dgImport.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgImport.Columns
                .Clear()  ' first remove any columns that exist in the Gridview.
                ' APPEND NEW EXTRACOLUMN
                .Add(AddDataGridViewColumn("Despatch Reference", _
                                           "DespatchRef", 185, _
                                           DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, _
                                           "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, _
                                           0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Tracking No", _
                                          "TrackingNo", 180, _
                                          DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, _
                                          cSession.CurrencySymbol & "#.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, _
                                          0, Nothing, False, -1, True, 0, Nothing))


            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Events"

    Private Sub btnBrwors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrwors.Click
        Try

            Using openFileDialog1 As New OpenFileDialog()
            openFileDialog1.DefaultExt = "txt"
            openFileDialog1.Filter = "Text File|*.txt"
            ' Cancelling returns before clear, so data already loaded stays in place.
            If openFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' Clears old rows before opening the chosen file, so rows from two files are never
            ' mixed.
            clear()
            Me.txtPath.Text = openFileDialog1.FileName.ToString()

            openFile(openFileDialog1.FileName.ToString())
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub frmImportDespatchDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CreateGridColumnStyleUserTarget()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        clear()
    End Sub
   

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try

            ' GetChanges returns Nothing when there are no pending changes. In that case the
            ' service call, colouring, message and emails are all skipped, but the path is still
            ' cleared and import is still disabled.
            Dim dsDespatch As DataSet = mdsOpenData.GetChanges

            If Not dsDespatch Is Nothing Then

                Me.Cursor = Cursors.WaitCursor

                dsDespatch = Common.oWS.UpdateDespatchTrakingNo(dsDespatch, cSession.LogedInEmployeeID, cSession.DealerCode)

                Me.Cursor = Cursors.Default


                'Color Code Failed Update Rows
                If Me.dgImport IsNot Nothing Then
                    For i As Integer = 0 To Me.dgImport.RowCount - 1
                        Dim despatchRef = dgImport.Item("DespatchRef", i).Value.ToString
                        Dim rowResult() As DataRow
                        ' Single quotes are doubled for the filter syntax, so a reference O'Brien
                        ' becomes 'O''Brien'. Every result row with that reference is checked, and
                        ' any failure shades the grid row.
                        rowResult = dsDespatch.Tables("dtExecuteResults").Select("DespatchRef = '" & despatchRef.Replace("'", "''") & "'")
                        For Each row As DataRow In rowResult
                            Dim UpdateResult As Boolean = CBool(row("UpdateSuccess"))
                            If Not UpdateResult Then
                                Me.dgImport.Rows(i).DefaultCellStyle.BackColor = Color.OrangeRed
                            End If
                            ' Removes the default selection highlight so the shading can be seen.
                            Me.dgImport.ClearSelection()
                        Next
                    Next
                End If

                'Show Message
                Dim intDesptachSuccess As Integer
                ' Counts successful results. For example, 5 result rows with 3 true gives the
                ' message "3 out of 5". With 0 rows the count matches the total, so the message
                ' reads "0 despatches were successfully imported."
                If dsDespatch.Tables("dtExecuteResults") IsNot Nothing AndAlso dsDespatch.Tables("dtExecuteResults").Rows.Count > 0 Then
                    For Each row As DataRow In dsDespatch.Tables("dtExecuteResults").Rows
                        Dim successResult As Boolean = CBool(row("UpdateSuccess"))

                        If successResult Then
                            intDesptachSuccess += 1
                        End If
                    Next
                End If

                Dim total As Integer = dsDespatch.Tables("dtExecuteResults").Rows.Count
                If total = intDesptachSuccess Then
                    MessageBox.Show(total.ToString & " despatches were successfully imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(intDesptachSuccess.ToString & " out of " & total.ToString & " despatches were successfully imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

            Me.txtPath.Text = ""
            ' Import stays disabled until clear runs again, either from Discard or from browsing
            ' to a new file. This stops the same changes from being sent twice.
            Me.btnImport.Enabled = False

            If Not dsDespatch Is Nothing Then
                ' Sends one email for each row of the first returned table that has a positive
                ' DespatchID. Rows with zero or negative IDs are passed over.
                For Each row As DataRow In dsDespatch.Tables(0).Rows

                    Dim mail As New cMail

                    If CInt(row.Item("DespatchID")) > 0 Then

                        ' The despatch ID leads to the sale order ID, and the sale order data is
                        ' merged into the same set. This gives the email both the despatch and the
                        ' order details.
                        Dim dsMail As DataSet = Common.oWS.DespatchList(CInt(row.Item("DespatchID")), 0, DespatchFilter.DespatchID, cSession.DealerCode)

                        'Merge SaleOrder Become More Data
                        dsMail.Merge(Common.oWS.SaleOrderDataList(CInt(dsMail.Tables("tblDespatch").Rows(0).Item("SaleOrderID")), cSession.DealerCode))


                        ' Sale orders on the Distribution channel get the distribution email
                        ' template, and all others get the standard despatch template.
                        If dsMail.Tables("tblSaleOrder").Rows(0).Item("ChannelID") = SaleOrderChannel.Distribution Then
                            mail.Send(cMail.enumMailType.DistributionDespatchDetails, _
                            dsMail, _
                            False, "", "", Nothing, "", Nothing, "", False, False, "", False)
                        Else
                            mail.Send(cMail.enumMailType.DespatchDetails, _
                            dsMail, _
                            False, "", "", Nothing, "", Nothing, "", False, False, "", False)
                        End If

                    End If

                    mail = Nothing

                Next
            End If


        Catch ex As Exception
            ' Resets the cursor, because an error can occur while the wait cursor from the service
            ' call is still showing.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
