' Builds and pages the two employee performance grids on the dashboard: dgvTopFive holds two
' header rows above up to five employee rows, and dgvOther shows one page of further employees at
' a time. SetGridColumns sizes the day columns and derives miOtherEmployeeCount from the grid
' height. AddRowsToGrids then creates rows from that count, and InitializeGrid styles and labels
' the rows that already exist, so it relies on rows 0 and 1 being present. LoadNextDetailSet fills
' the next page from mdsEmployeePerformance, advancing miLastLoadedRec, and SetPageCount turns
' that position into the page label, while ClearRowsWithNoData blanks unused rows and wraps back
' to the first page. Each method shows any exception in a message box rather than passing it on.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmDashboard
    Inherits frmBase
#Region "Attribute Declarations"

    'Variables for the option pop up

#End Region

#Region " Friend WithEvents Declarations"
    'Grid 1 mandatory columns

    'Grid 2 mandatory columns
#End Region

#Region " Private methods"
    ''' <summary>
    ''' Styles both grids in the same way, then labels the header row and hides columns according to
    ''' mbShowWeekEnd and mbShowGP. Styles are set on each existing cell, so rows added later by
    ''' AddRowsToGrids do not get the day colouring until this runs again.
    ''' </summary>
    Private Sub InitializeGrid()
        Try
            'Initialize the grid's appearance at run time.
            Dim iCounter As Integer
            Dim iEmployeeRowIndex As Integer

            dgvTopFive.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            dgvOther.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            dgvTopFive.BorderStyle = BorderStyle.None
            dgvOther.BorderStyle = BorderStyle.None

            dgvTopFive.RowsDefaultCellStyle.Font = FontTopDetail
            dgvTopFive.RowsDefaultCellStyle.BackColor = ctDetailBackGround
            dgvTopFive.RowsDefaultCellStyle.ForeColor = cFontColorDetail

            ' Matching is by substring against lower-cased column names such as tMondayCon, using
            ' the day name in the current culture.
            Dim sDay As String = Today.ToString("dddd").ToLower 'Get the day as Saturday,Sunday etc

            'Set the Column Color
            'Set Column color. Highlight the column for Today's date.
            'For other days alternate color will be assigne for visual identification of GP and Con .
            Dim dgvRow As DataGridViewRow
            Dim dgvColumn As DataGridViewColumn
            ' With GP shown, today's columns are highlighted and every other Con column and GP
            ' column gets its own fixed colour, so each day reads as a GP/Con pair.
            If mbShowGP = True Then
                For Each dgvRow In dgvTopFive.Rows
                    For Each dgvColumn In dgvTopFive.Columns
                        If dgvColumn.Name.ToLower.Contains(sDay) = True Then
                            ' A cell's own Style takes precedence over the row and grid defaults,
                            ' including the row DefaultCellStyle that is set on header row 1
                            ' further down.
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cTodayBackGround
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.Font = FontToday
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.ForeColor = cFontColorToday
                        ElseIf dgvColumn.Name.ToLower.Contains("con") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround2
                        ElseIf dgvColumn.Name.ToLower.Contains("gp") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround1
                        End If
                    Next
                Next
            Else
                'If Con alone is displayed then no need of alternate color hence just one color is enough 
                For Each dgvRow In dgvTopFive.Rows
                    ' The counter restarts on every row and also counts today's column, so
                    ' alternation carries on across it. With today Wednesday: Monday is 1 and odd
                    ' (Alt1), Tuesday is 2 (Alt2), Wednesday takes 3, Thursday is 4 (Alt2) and
                    ' Friday is 5 (Alt1). GP columns are left uncoloured here because they are
                    ' hidden below.
                    Dim iColumnCount As Integer = 1
                    For Each dgvColumn In dgvTopFive.Columns
                        If dgvColumn.Name.ToLower.Contains(sDay) = True Then
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cTodayBackGround
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.Font = FontToday
                            dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.ForeColor = cFontColorToday
                            iColumnCount += 1
                        ElseIf dgvColumn.Name.ToLower.Contains("con") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            If iColumnCount Mod 2 > 0 Then
                                dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround1
                            Else
                                dgvTopFive.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround2
                            End If
                            iColumnCount += 1
                        End If
                    Next
                Next
            End If

            ' Rows 0 and 1 are always the first two rows added by AddRowsToGrids, so both indexes
            ' exist even when miTopEmployeeCount is zero.
            iEmployeeRowIndex = 0
            iCounter = 1

            dgvTopFive.Rows.Item(iEmployeeRowIndex).Height = 30
            dgvTopFive.Rows.Item(iCounter).Height = 30

            'Header Row Color
            dgvTopFive.Rows.Item(iCounter).DefaultCellStyle.BackColor = ctHeaderBackGround
            ' Because of the cell styles set above, this header colour only shows in columns that
            ' matched no day, Con or GP rule, such as the number, picture and employee columns.
            dgvTopFive.Rows.Item(iCounter).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dim sGP As String = "GP"
            Dim sCon As String = "Con."
            ' Row 1 holds the column captions, so employee data in dgvTopFive starts at row 2.
            dgvTopFive.Rows.Item(iCounter).Cells("tMondayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tTuesdayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tWednesdayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tThursdayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tFridayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tSaturdayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tSundayCon").Value = sCon
            dgvTopFive.Rows.Item(iCounter).Cells("tTotalCon").Value = sCon

            dgvTopFive.Rows.Item(iCounter).Cells("tMondayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tTuesdayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tWednesdayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tThursdayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tFridayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tSaturdayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tSundayGP").Value = sGP
            dgvTopFive.Rows.Item(iCounter).Cells("tTotalGP").Value = sGP

            ' dgvOther has no header rows, so only its colouring is repeated here; the rules match
            ' the top grid.
            dgvOther.RowsDefaultCellStyle.Font = FontOtherDetail
            dgvOther.RowsDefaultCellStyle.BackColor = coDetailBackGround
            dgvOther.RowsDefaultCellStyle.ForeColor = cFontColorDetail

            If mbShowGP = True Then
                For Each dgvRow In dgvOther.Rows
                    For Each dgvColumn In dgvOther.Columns
                        If dgvColumn.Name.ToLower.Contains(sDay) = True Then
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cTodayBackGround
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.Font = FontToday
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.ForeColor = cFontColorToday
                        ElseIf dgvColumn.Name.ToLower.Contains("con") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround2
                        ElseIf dgvColumn.Name.ToLower.Contains("gp") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround1
                        End If
                    Next
                Next
            Else
                'If Con alone is displayed then no need of alternate color hence just one color is enough 
                For Each dgvRow In dgvOther.Rows
                    Dim iColumnCount As Integer = 1
                    For Each dgvColumn In dgvOther.Columns
                        If dgvColumn.Name.ToLower.Contains(sDay) = True Then
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cTodayBackGround
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.Font = FontToday
                            dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.ForeColor = cFontColorToday
                            iColumnCount += 1
                        ElseIf dgvColumn.Name.ToLower.Contains("con") = True And dgvColumn.Name.ToLower.Contains(sDay) = False Then
                            If iColumnCount Mod 2 > 0 Then
                                dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround1

                            Else
                                dgvOther.Rows(dgvRow.Index).Cells(dgvColumn.Name).Style.BackColor = cAlternativeBackGround2
                            End If

                            iColumnCount += 1
                        End If
                    Next
                Next
            End If

            'Hide weekend
            If mbShowWeekEnd = False Then
                dgvTopFive.Columns.Item("tSaturdayCon").Visible = False
                dgvTopFive.Columns.Item("tSundayCon").Visible = False
                dgvTopFive.Columns.Item("tSaturdayGP").Visible = False
                dgvTopFive.Columns.Item("tSundayGP").Visible = False
                dgvOther.Columns.Item("oSaturdayCon").Visible = False
                dgvOther.Columns.Item("oSundayCon").Visible = False
                dgvOther.Columns.Item("oSaturdayGP").Visible = False
                dgvOther.Columns.Item("oSundayGP").Visible = False
            End If

            'Hide GP
            If mbShowGP = False Then
                dgvTopFive.Columns.Item("tMondayGP").Visible = False
                dgvTopFive.Columns.Item("tTuesdayGP").Visible = False
                dgvTopFive.Columns.Item("tWednesdayGP").Visible = False
                dgvTopFive.Columns.Item("tThursdayGP").Visible = False
                dgvTopFive.Columns.Item("tFridayGP").Visible = False
                dgvTopFive.Columns.Item("tSaturdayGP").Visible = False
                dgvTopFive.Columns.Item("tSundayGP").Visible = False
                dgvTopFive.Columns.Item("tTotalGP").Visible = False
                dgvOther.Columns.Item("oMondayGP").Visible = False
                dgvOther.Columns.Item("oTuesdayGP").Visible = False
                dgvOther.Columns.Item("oWednesdayGP").Visible = False
                dgvOther.Columns.Item("oThursdayGP").Visible = False
                dgvOther.Columns.Item("oFridayGP").Visible = False
                dgvOther.Columns.Item("oSaturdayGP").Visible = False
                dgvOther.Columns.Item("oSundayGP").Visible = False
                dgvOther.Columns.Item("oTotalGP").Visible = False
            End If
        Catch exp As Exception
            ' Any failure, such as a missing column name, skips the remaining styling steps and
            ' shows only the message.
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Splits the width left over after the fixed columns evenly across the day and total buckets,
    ''' and divides each bucket between its GP and Con columns. It also sets how many employee rows
    ''' fit on one page of dgvOther.
    ''' </summary>
    Private Sub SetGridColumns()
        Try
            Dim dSingleCellWidthGP As Decimal
            Dim dSingleCellWidthCon As Decimal
            dSingleCellWidthGP = 1.6D 'Column width required to hold GP values than Con in the grid
            dSingleCellWidthCon = 1.4D

            Dim iNumBuckets As Integer
            ' Eight buckets are seven days plus the total; six are five weekdays plus the total.
            ' Hidden weekend columns still get a width below.
            If mbShowWeekEnd = True Then
                iNumBuckets = 8
            Else
                iNumBuckets = 6 'Exclude weekend
            End If

            Dim iGridWidth As Integer
            Dim iFixedColumnWidth As Integer
            Dim iCommonColWidth As Integer
            Dim iColWidthGP As Decimal = 0
            Dim iColWidthCon As Decimal = 0

            iGridWidth = dgvTopFive.Width

            ' Width of perm. cols nos, pic & Employee

            iFixedColumnWidth = dgvTopFive.Columns("tNo").Width + dgvTopFive.Columns("tImage").Width + dgvTopFive.Columns("tEmployee").Width

            ' The width left after the fixed columns is shared by the buckets and rounded by CInt.
            ' A grid of 1000 with 200 fixed and 8 buckets gives 100; with GP shown that is split
            ' 1.6 to 1.4, making GP about 53 and Con about 47.
            iCommonColWidth = CInt((iGridWidth - iFixedColumnWidth) / iNumBuckets)

            ' Example with six buckets: a 1000 width with 200 fixed gives CInt(133.33) = 133, so
            ' GP is 133 × 1.6 / 3.0 = 70.93 and Con is 62.07, rounding to 71 and 62.
            If mbShowGP = True Then
                iColWidthGP = iCommonColWidth * dSingleCellWidthGP / (dSingleCellWidthGP + dSingleCellWidthCon)
                iColWidthCon = iCommonColWidth * dSingleCellWidthCon / (dSingleCellWidthGP + dSingleCellWidthCon)
            Else
                iColWidthCon = iCommonColWidth
            End If

            'Set Start
            dgvTopFive.Columns("tMondayCon").Width = Convert.ToInt32(iColWidthCon)
            ' Convert.ToInt32 on a Decimal rounds to the nearest integer, with halves going to the
            ' even value.
            dgvTopFive.Columns("tTuesdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tWednesdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tThursdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tFridayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tSaturdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tSundayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvTopFive.Columns("tTotalCon").Width = Convert.ToInt32(iColWidthCon)

            ' With GP hidden, iColWidthGP keeps its initial 0, so 0 is the width passed for the GP
            ' columns that InitializeGrid hides.
            dgvTopFive.Columns("tMondayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tTuesdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tWednesdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tThursdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tFridayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tSaturdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tSundayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvTopFive.Columns("tTotalGP").Width = Convert.ToInt32(iColWidthGP)

            dgvOther.Columns("oMondayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oTuesdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oWednesdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oThursdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oFridayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oSaturdayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oSundayCon").Width = Convert.ToInt32(iColWidthCon)
            dgvOther.Columns("oTotalCon").Width = Convert.ToInt32(iColWidthCon)

            dgvOther.Columns("oMondayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oTuesdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oWednesdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oThursdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oFridayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oSaturdayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oSundayGP").Width = Convert.ToInt32(iColWidthGP)
            dgvOther.Columns("oTotalGP").Width = Convert.ToInt32(iColWidthGP)

            ' Int drops the fraction, so only whole rows count: a 410 high grid with 22 high rows
            ' gives 18. AddRowsToGrids, LoadNextDetailSet and the paging arithmetic all use this
            ' value.
            miOtherEmployeeCount = CInt(Int(dgvOther.Height / dgvOther.RowTemplate.Height))
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both grids empty, so any loaded employee data is lost and InitializeGrid's cell
    ''' styles have to be applied again.
    ''' </summary>
    Private Sub AddRowsToGrids()
        'Add the rows required
        Try
            dgvTopFive.Rows.Clear()
            dgvOther.Rows.Clear()
            ' The two extra rows are the header rows used by InitializeGrid. Any non-zero top
            ' count gets five employee rows, which ClearTopGrid relies on when it walks down to
            ' row miTopEmployeeCount + 1.
            If miTopEmployeeCount = 0 Then
                dgvTopFive.Rows.Add(miTopEmployeeCount + 2) 'Header rows for GP and Con
            Else
                dgvTopFive.Rows.Add(2 + 5)
            End If
            ' DataGridViewRowCollection.Add(count) throws for a count below one, so a zero
            ' miOtherEmployeeCount ends up in the Catch and the selection is not cleared.
            dgvOther.Rows.Add(miOtherEmployeeCount)
            ' Adding rows can leave a current cell highlighted, and this removes it.
            dgvTopFive.ClearSelection()
            dgvOther.ClearSelection()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Walks Tables(2) using a 1-based position iCounter and skips every record up to
    ''' miLastLoadedRec. It then loads at most miOtherEmployeeCount records into grid rows 0 onward.
    ''' With miLastLoadedRec 5 and 18 rows, records 6 to 23 go to rows 0 to 17 and miLastLoadedRec
    ''' becomes 23.
    ''' </summary>
    Private Sub LoadNextDetailSet()

        'Load additional records in the other employee grid using lastloaded rec variable    
        Try
            Dim iCounter As Integer = 1
            Dim iGridCount As Integer = 1
            Dim drEmployeePerformanceData As DataRow

            For Each drEmployeePerformanceData In mdsEmployeePerformance.Tables(2).Rows
                ' If every record has already been loaded, nothing is added and miLastLoadedRec
                ' stays unchanged.
                If iCounter > miLastLoadedRec Then
                    If iGridCount <= miOtherEmployeeCount Then
                        ' The record position and the zero-based dgvOther row are both passed on,
                        ' and the False argument is used for this grid's rows.
                        AddEmployeeRow(False, CInt(drEmployeePerformanceData("EmployeeID")), iCounter, iGridCount - 1)
                        miLastLoadedRec = iCounter
                        iGridCount += 1
                    Else
                        Exit For
                    End If
                End If
                iCounter += 1
            Next

            ' The page label is recomputed from the new miLastLoadedRec, even when nothing was
            ' loaded.
            SetPageCount()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Blanks grid rows left over from an earlier page, then wraps paging back to the start once
    ''' the last record is loaded.
    ''' </summary>
    Private Sub ClearRowsWithNoData()
        Try
            ' With fewer employees than the top count, dgvOther gets no records and only the
            ' unused top rows need blanking.
            If miEmployeeCount < miTopEmployeeCount Then
                ClearTopGrid(miEmployeeCount)
            Else
                Dim iCount As Integer
                ' This gives the number of rows filled on the current page. With a top count of 5,
                ' 18 rows per page and miLastLoadedRec 30: 25 Mod 18 = 7, so rows 7 to 17 are
                ' cleared. A result of 0 means a full page, and nothing is cleared. A zero
                ' miOtherEmployeeCount throws here and is caught.
                iCount = (miLastLoadedRec - miTopEmployeeCount) Mod miOtherEmployeeCount
                If iCount > 0 Then
                    ClearOtherGrid(iCount)
                End If
            End If
            ' Setting the position back to the top count makes the next LoadNextDetailSet start
            ' again at the first record after the top employees.
            If miLastLoadedRec = miEmployeeCount Then
                miLastLoadedRec = miTopEmployeeCount
            End If
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears rows iLoadedRowCount + 2 through miTopEmployeeCount + 1; the offset of 2 skips the
    ''' two header rows.
    ''' </summary>
    Private Sub ClearTopGrid(ByVal iLoadedRowCount As Integer)
        Try
            Dim iRowIndex As Integer
            Dim dgvColumn As DataGridViewColumn
            ' Rows iLoadedRowCount + 2 to miTopEmployeeCount + 1 are cleared. With 3 loaded and a
            ' top count of 5, that is rows 5 to 6.
            For iRowIndex = iLoadedRowCount + 2 To miTopEmployeeCount + 1
                For Each dgvColumn In dgvTopFive.Columns
                    ' The image cell is replaced with an empty text cell, because an image cell
                    ' with no value would draw its placeholder picture. The replacement always
                    ' goes into the tImage cell of the row.
                    If TypeOf dgvTopFive.Rows(iRowIndex).Cells(dgvColumn.Name) Is DataGridViewImageCell Then
                        Dim imageCellPic As DataGridViewTextBoxCell = New DataGridViewTextBoxCell()
                        imageCellPic.Value = "" 'no image to be displayed
                        dgvTopFive.Rows(iRowIndex).Cells("tImage") = imageCellPic
                    Else
                        dgvTopFive.Rows(iRowIndex).Cells(dgvColumn.Name).Value = ""
                    End If
                Next
            Next
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same as ClearTopGrid for dgvOther. Here the row index starts at the filled-row count with no
    ''' header offset, and it runs to the last page row.
    ''' </summary>
    Private Sub ClearOtherGrid(ByVal iLoadedRowCount As Integer)
        Try
            Dim iRowIndex As Integer
            Dim dgvColumn As DataGridViewColumn

            For iRowIndex = iLoadedRowCount To miOtherEmployeeCount - 1
                For Each dgvColumn In dgvOther.Columns
                    If TypeOf dgvOther.Rows(iRowIndex).Cells(dgvColumn.Name) Is DataGridViewImageCell Then
                        Dim imageCellPic As DataGridViewTextBoxCell = New DataGridViewTextBoxCell()
                        imageCellPic.Value = "" 'no image to be displayed
                        dgvOther.Rows(iRowIndex).Cells("oImage") = imageCellPic
                    Else
                        dgvOther.Rows(iRowIndex).Cells(dgvColumn.Name).Value = ""
                    End If
                Next
            Next
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Turns the loaded position into a current page number for dgvOther and shows it together with
    ''' miTotalPages.
    ''' </summary>
    Private Sub SetPageCount()
        'Set pagecount
        Try
            ' While only top employees are loaded there is no page of other employees, so both
            ' counts are reset to 0.
            If miLastLoadedRec <= miTopEmployeeCount Then
                miTotalPages = 0
                miCurrentPage = 0
            ElseIf (miLastLoadedRec - miTopEmployeeCount) Mod miOtherEmployeeCount > 0 Then
                ' This is the ceiling of (miLastLoadedRec - miTopEmployeeCount) /
                ' miOtherEmployeeCount. With 25 records past the top five and 18 per page,
                ' Int(1.39 + 1) = 2; with exactly 18, the Else branch gives 1.
                miCurrentPage = CInt(Int((miLastLoadedRec - miTopEmployeeCount) / miOtherEmployeeCount + 1))
            Else
                miCurrentPage = CInt(Int((miLastLoadedRec - miTopEmployeeCount) / miOtherEmployeeCount))
            End If

            ' miTotalPages is assigned here only in the zero case, so otherwise the label shows
            ' whatever value it already holds. The words "Page" and "of" go through TranslateText.
            lblPageCount.Text = Calritro.View.Common.mCommon.TranslateText("Page", "") & " " & miCurrentPage & " " & Calritro.View.Common.mCommon.TranslateText("of", "") & " " & miTotalPages

        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
