' Members of frmConnectionImportMap that its pieces use and the first commit leaves out.
Partial Public Class frmConnectionImportMap

    ''' <summary>
    ''' Values of cmbCommissionIMPOpt (OptionID): 1 do not import commission, 2 commission is
    ''' mapped in the file, 3 commission is not mapped in the file. The last two import
    ''' commission and need the reference and dates of grCommissionOpt.
    ''' </summary>
    Private Enum CommissionImportOption
        None = 1
        staff = 2
        Both = 3
    End Enum

    ''' <summary>
    ''' A .csv (or .ora) file: the first line names the columns, as a worksheet's first row does
    ''' for ReadExcelFile; the rest goes into the grid and mdsMain's tblData the same way.
    ''' </summary>
    Private Sub ReadTextFile()
        Try
            Dim ds As New DataSet
            Dim dtData As DataTable = ds.Tables.Add("tblData")
            Using oParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(Me.sXlsFilepath)
                oParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                oParser.SetDelimiters(",")
                oParser.HasFieldsEnclosedInQuotes = True
                While Not oParser.EndOfData
                    Dim sFields() As String = oParser.ReadFields()
                    If sFields Is Nothing OrElse String.Join("", sFields).Trim = "" Then Continue While
                    If dtData.Columns.Count = 0 Then
                        For Each sName As String In sFields
                            dtData.Columns.Add(sName.Trim)
                        Next
                    Else
                        Dim drData As DataRow = dtData.NewRow
                        For j As Integer = 0 To Math.Min(sFields.Length, dtData.Columns.Count) - 1
                            drData(j) = sFields(j).Trim
                        Next
                        dtData.Rows.Add(drData)
                    End If
                End While
            End Using

            For Each col As DataColumn In dtData.Columns
                dgvMapData.Columns.Add(col.ColumnName, col.ColumnName)
            Next
            Dim iInCount As Integer = 1
            For Each dr As DataRow In dtData.Rows
                ' Prepay previews only the first 10 rows, as ReadExcelFile does.
                If rdoprepay.Checked AndAlso iInCount > 10 Then Exit For
                ' A row made whole before it is added: Mono raises CellValueChanged for the values of Rows.Add(values), whose handler (the map row's edit) then breaks the row being added.
                Dim oRow As New DataGridViewRow
                oRow.CreateCells(dgvMapData, dr.ItemArray)
                dgvMapData.Rows.Add(oRow)
                iInCount += 1
            Next

            AddMapToCells()

            mdsMain = New DataSet
            mdsMain.Merge(ds)
            Me.bFileLoaded = True
            cmbConfiguration_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            MessageBox.Show("Invalid file format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
