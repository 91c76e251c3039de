Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmAutomatedReconciliation

    ''' <summary>
    ''' Reads a comma separated statement file (.csv, .ora) as ReadExcelFile reads a worksheet:
    ''' every line is a row of text (quotes dropped, fields in double quotes may hold commas), one
    ''' map detail row per column, the first miComboRowIndex rows previewed, all rows in mdsMain.
    ''' A text file has no heading row of its own: its first line is row 0.
    ''' </summary>
    Private Sub ReadTextFile()
        Try
            Dim sNewDS As New DataSet
            sNewDS.Tables.Add("tblData")
            Dim lstLines As New List(Of String())
            Dim iFieldsCount As Integer = 0

            Using oParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(sXlsFilepath)
                oParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                oParser.SetDelimiters(",")
                oParser.HasFieldsEnclosedInQuotes = True
                While Not oParser.EndOfData
                    Dim sFields() As String = oParser.ReadFields()
                    ' Blank lines are left out, as blank rows are from a worksheet.
                    If sFields Is Nothing OrElse String.Join("", sFields).Trim = "" Then Continue While
                    lstLines.Add(sFields)
                    iFieldsCount = Math.Max(iFieldsCount, sFields.Length)
                End While
            End Using

            For i As Integer = 0 To iFieldsCount - 1
                dgvMapData.Columns.Add("Column" & i.ToString, "Column" & i.ToString)
                sNewDS.Tables("tblData").Columns.Add(New DataColumn("Column" & i.ToString))

                Dim drMapField As DataRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").NewRow
                drMapField("CommissionStatementConfigurationDetailID") = i
                drMapField("CommissionStatementConfigurationID") = miConfigurationID
                drMapField("FileField") = "Column" & i.ToString
                drMapField("MapFieldID") = miMapFieldDoNotImport
                mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Add(drMapField)
            Next

            dgvMapData.Columns.Add("FirstDataRow", "Mark First Data Row")

            For Each sFields As String() In lstLines
                Dim drData As DataRow = sNewDS.Tables("tblData").NewRow
                For j As Integer = 0 To sFields.Length - 1
                    drData(j) = sFields(j).Replace("""", String.Empty).Trim
                Next
                sNewDS.Tables("tblData").Rows.Add(drData)
            Next

            Dim ii As Integer = 0
            For Each drRow As DataRow In sNewDS.Tables("tblData").Rows
                If ii >= miComboRowIndex Then Exit For
                dgvMapData.Rows.Add(drRow.ItemArray)
                Dim c As New DataGridViewCheckBoxCell
                c.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                dgvMapData.Rows(ii).Cells("FirstDataRow") = c
                ii += 1
            Next

            If dgvMapData.Rows.Count < miComboRowIndex Then
                For iRow As Integer = dgvMapData.Rows.Count To (miComboRowIndex - 1)
                    dgvMapData.Rows.Add()
                Next
            End If

            AddMapToCells()

            dgvMapData.Columns("FirstDataRow").DisplayIndex = 0

            mdsMain = New DataSet()
            mdsMain.Merge(sNewDS)

            SetGridRowsReadOnlyProperty()

            For Each clmnHeading As DataGridViewColumn In dgvMapData.Columns
                clmnHeading.SortMode = DataGridViewColumnSortMode.NotSortable
                clmnHeading.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            bFileLoaded = True

        Catch ex As Exception
            MessageBox.Show("File is not in correct format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
