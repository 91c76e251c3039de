' Shows per-employee performance on a dashboard with two grids, driven by two timers. tmAll
' reloads the data from the web service, fills the top grid and the first set of the lower grid,
' then calls ClearRowsWithNoData. tmOtherOnly calls LoadNextDetailSet and ClearRowsWithNoData
' between full reloads. LoadEmployeeImages must have filled mdsEmployeeImage before any row is
' added, because AddEmployeeRow reads pictures from it. mdsEmployeePerformance, miCurrentDay,
' miTotalPages and miLastLoadedRec are shared across these methods, and
' PopulateEmployeePerformance reads the dataset that LoadEmployeePerformance stored.
Imports Calritro.View.Common

Partial Public Class frmDashboard
    Inherits frmBase


#Region "Private Events"
#End Region

#Region "Private Methods"
#Region "Timer Methods"
    ''' <summary>
    ''' Full refresh. It pauses tmOtherOnly, reloads and repopulates both grids, then resumes
    ''' tmOtherOnly. Each called step catches and reports its own errors, so a failed service call
    ''' still leads to a repopulate from the previous dataset.
    ''' </summary>
    Private Sub tmAll_Tick(sender As Object, e As EventArgs) Handles tmAll.Tick
        Try
            Me.tmOtherOnly.Enabled = False
            'Get the current day and use for populating the GPs of Employees 
            miCurrentDay = (System.DateTime.Now.DayOfWeek + 6) Mod 7 + 1
            'Reset all data in all tables
            LoadEmployeePerformance()
            ' miCurrentDay, set just above, maps DayOfWeek (Sunday=0 to Saturday=6) onto Monday=1
            ' to Sunday=7. For Sunday, (0+6) Mod 7 + 1 = 7; for Monday, (1+6) Mod 7 + 1 = 1.
            ' AddEmployeeRow fills only that many daily columns.
            PopulateEmployeePerformance()
            ClearRowsWithNoData()
            ' Re-enabling after the full reload restarts tmOtherOnly's interval, so its next tick
            ' comes a full interval after the grids were rebuilt.
            Me.tmOtherOnly.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs between full reloads. It works only on data already held in the form, so it makes no
    ''' call to LoadEmployeePerformance.
    ''' </summary>
    Private Sub tmOtherOnly_Tick(sender As Object, e As EventArgs) Handles tmOtherOnly.Tick
        Try
            LoadNextDetailSet()
            ClearRowsWithNoData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Employee Performance"
    ''' <summary>
    ''' Fills the picture lookup that AddEmployeeRow searches by EmployeeID in Tables(0). If the
    ''' service call or decompression throws, the field keeps the empty DataSet created here, which
    ''' has no tables. Every later AddEmployeeRow then fails on Tables(0) and reports through its
    ''' own catch.
    ''' </summary>
    Private Sub LoadEmployeeImages()
        Try
            mdsEmployeeImage = New System.Data.DataSet
            Dim iReturnBytes As Integer
            mdsEmployeeImage = mCommon.DecompressDataSet(oWS.EmployeeImageList(cSession.DealerCode), iReturnBytes)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the current performance dataset for the logged-in employee, site and dealer. The
    ''' rest of this file addresses its tables by position: 0 names, 2 daily GP, 3 month GP, 4 daily
    ''' connections, 5 month connections.
    ''' </summary>
    Private Sub LoadEmployeePerformance()
        Try
            Dim dsPerformance As New System.Data.DataSet
            ' If this call throws, the field keeps the previous data.
            dsPerformance = oWS.EmployeePerformance(System.DateTime.Now, cSession.LogedInEmployeeID, miSiteID, cSession.DealerCode)
            mdsEmployeePerformance = dsPerformance
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the top grid and the first set of lower-grid rows, then calls SetPageCount. Nothing
    ''' happens if no performance data has ever loaded.
    ''' </summary>
    Private Sub PopulateEmployeePerformance()
        Try
            If IsNothing(mdsEmployeePerformance) Then Exit Sub
            Dim oEmployeeDetailTable As New DataTable
            ' The ranking follows the row order of the chosen table: the daily GP table when
            ' mbShowGP is set, the daily connections table otherwise. SetGridHeight receives that
            ' same table.
            If mbShowGP Then
                oEmployeeDetailTable = mdsEmployeePerformance.Tables(2)
            Else
                oEmployeeDetailTable = mdsEmployeePerformance.Tables(4)
            End If
            SetGridHeight(oEmployeeDetailTable)
            'First of all we need to find out how many pages
            'Based on the number of rows in a table
            Dim oRemainingTable As New DataTable
            oRemainingTable = oEmployeeDetailTable.Clone
            miEmployeeCount = oEmployeeDetailTable.Rows.Count
            ' Pages count only the employees beyond the top slots, rounded up. With 20 employees,
            ' 5 top and 6 other, 15 Mod 6 = 3, so Int(2.5) + 1 = 3 pages. With 3 employees and 5
            ' top slots, -2 Mod 6 is -2, so Fix(-2/6) gives 0 pages. miOtherEmployeeCount must not
            ' be zero.
            If (miEmployeeCount - miTopEmployeeCount) Mod miOtherEmployeeCount > 0 Then
                miTotalPages = Int((miEmployeeCount - miTopEmployeeCount) / miOtherEmployeeCount) + 1
            Else
                miTotalPages = Fix((miEmployeeCount - miTopEmployeeCount) / miOtherEmployeeCount)
            End If
            ' iEmployeeRowIndex is the 1-based rank across all employees. iEmployeeOtherIndex
            ' counts the lower-grid rows filled so far.
            Dim iEmployeeRowIndex As Integer = 1
            Dim iEmployeeOtherIndex As Integer = 1
            If mSortBy = 0 Then
                For Each oRow As DataRow In oEmployeeDetailTable.Rows
                    ' Top rows go to grid row rank+1, so dgvTopFive row 0 is never written here.
                    ' Lower rows go to zero-based row iEmployeeOtherIndex-1 but keep their overall
                    ' rank as the displayed number.
                    If iEmployeeRowIndex <= miTopEmployeeCount Then
                        'Then Add to top employee grid
                        AddEmployeeRow(True, oRow.Item("EmployeeID"), iEmployeeRowIndex, iEmployeeRowIndex + 1)
                        ' miLastLoadedRec is set from the top grid only when everyone fits in it.
                        ' Otherwise the last lower-grid row written sets it.
                        If miEmployeeCount <= miTopEmployeeCount Then
                            miLastLoadedRec = iEmployeeRowIndex
                        End If
                    ElseIf iEmployeeOtherIndex <= miOtherEmployeeCount Then
                        'Then we need to populate bottom grid
                        AddEmployeeRow(False, oRow.Item("EmployeeID"), iEmployeeRowIndex, iEmployeeOtherIndex - 1)
                        miLastLoadedRec = iEmployeeRowIndex
                        iEmployeeOtherIndex += 1
                    Else
                        ' Stops once the lower grid holds miOtherEmployeeCount rows. Later
                        ' employees are left for later pages.
                        Exit For
                    End If
                    iEmployeeRowIndex += 1
                Next
            Else
                ' In any sort mode other than 0, the top employees are collected first and then
                ' re-ranked by MonthsGP, highest first. Lower-grid rows keep the table's order.
                ' This requires a MonthsGP column in the chosen table.
                For Each oRow As DataRow In oEmployeeDetailTable.Rows
                    If iEmployeeRowIndex <= miTopEmployeeCount Then
                        'Add rows to temporary table for sorting into order by Month's GP
                        oRemainingTable.ImportRow(oRow)
                        If miEmployeeCount <= miTopEmployeeCount Then
                            miLastLoadedRec = iEmployeeRowIndex
                        End If
                    ElseIf iEmployeeOtherIndex <= miOtherEmployeeCount Then
                        'Then we need to populate bottom grid                        
                        AddEmployeeRow(False, oRow.Item("EmployeeID"), iEmployeeRowIndex, iEmployeeOtherIndex - 1)
                        miLastLoadedRec = iEmployeeRowIndex
                        iEmployeeOtherIndex += 1
                    Else
                        Exit For
                    End If
                    ' Fires once, on the last top slot actually used. Math.Min covers short lists:
                    ' with 3 employees and 5 slots it fires at rank 3, after all three rows have
                    ' been collected.
                    If iEmployeeRowIndex = Math.Min(miTopEmployeeCount, miEmployeeCount) AndAlso oRemainingTable.Rows.Count > 0 Then
                        'Populate the top rows based on Months GP
                        'Sort by Months GP
                        oRemainingTable.DefaultView.Sort = "MonthsGP Desc"
                        Dim iTemp As Integer = 1
                        For Each oTempRow As DataRowView In oRemainingTable.DefaultView
                            ' Sorted position sets both the displayed rank and the grid row, so
                            ' the employee with the highest MonthsGP lands in row 2 as rank 1.
                            AddEmployeeRow(True, oTempRow.Item("EmployeeID"), iTemp, iTemp + 1)
                            iTemp += 1
                        Next
                    End If
                    iEmployeeRowIndex += 1
                Next
            End If

            ' Runs after miTotalPages has been recomputed above.
            SetPageCount()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Writes one employee into an existing row of dgvTopFive (bTop) or dgvOther. iNewRowIndex must
    ''' already exist in that grid. Each value is looked up by EmployeeID. A missing name becomes
    ''' empty, missing totals show 0, and missing daily rows leave those cells as they were.
    ''' </summary>
    Private Sub AddEmployeeRow(ByVal bTop As Boolean, ByVal iEmployeeID As Integer, _
                               ByVal iCount As Integer, ByVal iNewRowIndex As Integer)
        Try
            If bTop Then
                dgvTopFive.Rows(iNewRowIndex).Cells("tNo").Value = iCount
                'Add Picture
                Dim oImage As Image
                Dim bOwnImage As Boolean = False
                ' Without a picture row or with a DBNull picture, the shared resource image is
                ' used. bOwnImage ensures that only an image decoded here from bytes gets
                ' disposed.
                If mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID).Length = 0 OrElse IsDBNull(mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("Picture")) Then
                    oImage = WinResourceFile.NoPictureAvailable
                Else
                    oImage = Image.FromStream(New IO.MemoryStream(CType(mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("Picture"), Byte())))
                    bOwnImage = True
                End If

                'Resize the picture
                Dim oCell As New DataGridViewImageCell
                ' ResizeImage draws into a new bitmap, so the source image can be disposed
                ' straight after this call.
                oCell.Value = ResizeImage(oImage, True)
                If bOwnImage Then oImage.Dispose()
                dgvTopFive.Rows(iNewRowIndex).Cells("tImage") = oCell


                Dim sEmployeeFirstName As String
                If mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID).Length = 0 OrElse IsDBNull(mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("FirstName")) Then
                    sEmployeeFirstName = ""
                Else
                    sEmployeeFirstName = mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("FirstName")
                End If
                dgvTopFive.Rows(iNewRowIndex).Cells("tEmployee").Value = sEmployeeFirstName

                'Populate GP
                If mdsEmployeePerformance.Tables(2).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim ogpRow As DataRow = mdsEmployeePerformance.Tables(2).Select("EmployeeID=" & iEmployeeID)(0)
                    ' Columns 1 to 7 of the GP row are read by position as Monday to Sunday. Days
                    ' after miCurrentDay keep their previous cell values, so on a Wednesday only
                    ' Monday to Wednesday are written.
                    For i As Integer = 1 To miCurrentDay
                        Select Case i
                            Case 1
                                ' Rounds half away from zero, then prefixes the session currency
                                ' symbol. A value of 1234.5 with a "$" symbol shows as "$1235".
                                dgvTopFive.Rows(iNewRowIndex).Cells("tMondayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 2
                                dgvTopFive.Rows(iNewRowIndex).Cells("tTuesdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 3
                                dgvTopFive.Rows(iNewRowIndex).Cells("tWednesdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 4
                                dgvTopFive.Rows(iNewRowIndex).Cells("tThursdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 5
                                dgvTopFive.Rows(iNewRowIndex).Cells("tFridayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 6
                                dgvTopFive.Rows(iNewRowIndex).Cells("tSaturdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 7
                                dgvTopFive.Rows(iNewRowIndex).Cells("tSundayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                        End Select
                    Next
                End If

                If mdsEmployeePerformance.Tables(3).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oTotalGPRow As DataRow = mdsEmployeePerformance.Tables(3).Select("EmployeeID=" & iEmployeeID)(0)
                    dgvTopFive.Rows(iNewRowIndex).Cells("tTotalGP").Value = Format(Decimal.Round(oTotalGPRow.Item("MonthsGP"), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")

                Else
                    ' A missing monthly GP row still shows the currency symbol with 0, so the cell
                    ' is never blank.
                    dgvTopFive.Rows(iNewRowIndex).Cells("tTotalGP").Value = Format(Decimal.Round(0D, 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                End If

                'Populate Connections
                If mdsEmployeePerformance.Tables(4).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oConRow As DataRow = mdsEmployeePerformance.Tables(4).Select("EmployeeID=" & iEmployeeID)(0)
                    ' Connection counts use the same positional day columns as the GP row, but the
                    ' raw value is written without rounding or formatting.
                    For i As Integer = 1 To miCurrentDay
                        Select Case i
                            Case 1
                                dgvTopFive.Rows(iNewRowIndex).Cells("tMondayCon").Value = oConRow.Item(i)
                            Case 2
                                dgvTopFive.Rows(iNewRowIndex).Cells("tTuesdayCon").Value = oConRow.Item(i)
                            Case 3
                                dgvTopFive.Rows(iNewRowIndex).Cells("tWednesdayCon").Value = oConRow.Item(i)
                            Case 4
                                dgvTopFive.Rows(iNewRowIndex).Cells("tThursdayCon").Value = oConRow.Item(i)
                            Case 5
                                dgvTopFive.Rows(iNewRowIndex).Cells("tFridayCon").Value = oConRow.Item(i)
                            Case 6
                                dgvTopFive.Rows(iNewRowIndex).Cells("tSaturdayCon").Value = oConRow.Item(i)
                            Case 7
                                dgvTopFive.Rows(iNewRowIndex).Cells("tSundayCon").Value = oConRow.Item(i)
                        End Select
                    Next
                End If
                If mdsEmployeePerformance.Tables(5).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oTotalConRow As DataRow = mdsEmployeePerformance.Tables(5).Select("EmployeeID=" & iEmployeeID)(0)
                    ' The monthly connection total is shown as stored. An employee with no row
                    ' shows 0.
                    dgvTopFive.Rows(iNewRowIndex).Cells("tTotalCon").Value = oTotalConRow.Item("MonthNetConnection")
                Else
                    dgvTopFive.Rows(iNewRowIndex).Cells("tTotalCon").Value = 0
                End If

            Else
                ' Lower-grid branch. It mirrors the top branch with o-prefixed columns and the
                ' smaller picture size.
                dgvOther.Rows(iNewRowIndex).Cells("oNo").Value = iCount
                'Add Picture
                Dim oImage As Image
                Dim bOwnImage As Boolean = False
                ' Same picture fallback as the top branch. Only an image decoded from bytes is
                ' disposed after resizing.
                If mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID).Length = 0 OrElse IsDBNull(mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("Picture")) Then
                    oImage = WinResourceFile.NoPictureAvailable
                Else
                    oImage = Image.FromStream(New IO.MemoryStream(CType(mdsEmployeeImage.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("Picture"), Byte())))
                    bOwnImage = True
                End If

                'Resize the picture
                Dim oCell As New DataGridViewImageCell
                oCell.Value = ResizeImage(oImage, False)
                If bOwnImage Then oImage.Dispose()
                dgvOther.Rows(iNewRowIndex).Cells("oImage") = oCell

                Dim sEmployeeFirstName As String
                If mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID).Length = 0 OrElse IsDBNull(mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("FirstName")) Then
                    sEmployeeFirstName = ""
                Else
                    sEmployeeFirstName = mdsEmployeePerformance.Tables(0).Select("EmployeeID=" & iEmployeeID)(0).Item("FirstName")
                End If
                dgvOther.Rows(iNewRowIndex).Cells("oEmployee").Value = sEmployeeFirstName
                'Populate GP
                If mdsEmployeePerformance.Tables(2).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim ogpRow As DataRow = mdsEmployeePerformance.Tables(2).Select("EmployeeID=" & iEmployeeID)(0)
                    ' Same Monday-to-Sunday positional mapping, capped at miCurrentDay, as in the
                    ' top grid.
                    For i As Integer = 1 To miCurrentDay
                        Select Case i
                            Case 1
                                dgvOther.Rows(iNewRowIndex).Cells("oMondayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 2
                                dgvOther.Rows(iNewRowIndex).Cells("oTuesdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 3
                                dgvOther.Rows(iNewRowIndex).Cells("oWednesdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 4
                                dgvOther.Rows(iNewRowIndex).Cells("oThursdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 5
                                dgvOther.Rows(iNewRowIndex).Cells("oFridayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 6
                                dgvOther.Rows(iNewRowIndex).Cells("oSaturdayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                            Case 7
                                dgvOther.Rows(iNewRowIndex).Cells("oSundayGP").Value = Format(Decimal.Round(ogpRow.Item(i), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                        End Select
                    Next
                End If
                If mdsEmployeePerformance.Tables(3).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oTotalGPRow As DataRow = mdsEmployeePerformance.Tables(3).Select("EmployeeID=" & iEmployeeID)(0)
                    dgvOther.Rows(iNewRowIndex).Cells("oTotalGP").Value = Format(Decimal.Round(oTotalGPRow.Item("MonthsGP"), 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                Else
                    ' Zero is formatted the same way as real values so the lower grid stays
                    ' consistent with the top grid.
                    dgvOther.Rows(iNewRowIndex).Cells("oTotalGP").Value = Format(Decimal.Round(0D, 0, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0")
                End If
                'Populate Connections
                If mdsEmployeePerformance.Tables(4).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oConRow As DataRow = mdsEmployeePerformance.Tables(4).Select("EmployeeID=" & iEmployeeID)(0)
                    For i As Integer = 1 To miCurrentDay
                        Select Case i
                            Case 1
                                dgvOther.Rows(iNewRowIndex).Cells("oMondayCon").Value = oConRow.Item(i)
                            Case 2
                                dgvOther.Rows(iNewRowIndex).Cells("oTuesdayCon").Value = oConRow.Item(i)
                            Case 3
                                dgvOther.Rows(iNewRowIndex).Cells("oWednesdayCon").Value = oConRow.Item(i)
                            Case 4
                                dgvOther.Rows(iNewRowIndex).Cells("oThursdayCon").Value = oConRow.Item(i)
                            Case 5
                                dgvOther.Rows(iNewRowIndex).Cells("oFridayCon").Value = oConRow.Item(i)
                            Case 6
                                dgvOther.Rows(iNewRowIndex).Cells("oSaturdayCon").Value = oConRow.Item(i)
                            Case 7
                                dgvOther.Rows(iNewRowIndex).Cells("oSundayCon").Value = oConRow.Item(i)
                        End Select
                    Next
                End If
                ' Same monthly connection fallback to 0 as in the top branch.
                If mdsEmployeePerformance.Tables(5).Select("EmployeeID=" & iEmployeeID).Length > 0 Then
                    Dim oTotalConRow As DataRow = mdsEmployeePerformance.Tables(5).Select("EmployeeID=" & iEmployeeID)(0)
                    dgvOther.Rows(iNewRowIndex).Cells("oTotalCon").Value = oTotalConRow.Item("MonthNetConnection")
                Else
                    dgvOther.Rows(iNewRowIndex).Cells("oTotalCon").Value = 0
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Stretches a copy of the picture to a fixed size, ignoring its aspect ratio. The caller keeps
    ''' ownership of imgOriginal.
    ''' </summary>
    Private Function ResizeImage(ByVal imgOriginal As Image, ByVal bTop As Boolean) As Image
        Try
            Dim oBmp As New Bitmap(imgOriginal)
            Dim oImage As Bitmap
            Dim oh As Integer
            Dim ow As Integer
            If bTop Then
                oh = 60
                ow = 55
            Else
                oh = 40
                ow = 30
            End If
            ' The Bitmap constructor takes width then height. Top pictures are therefore 60 wide
            ' by 55 high, and lower ones 40 wide by 30 high.
            oImage = New Bitmap(oh, ow)
            Dim og As Graphics = Graphics.FromImage(oImage)
            ' The destination rectangle is one pixel larger than the bitmap in each direction, and
            ' the part past the edge is clipped.
            og.DrawImage(oBmp, 0, 0, oImage.Width + 1, oImage.Height + 1)
            og.Dispose()
            oBmp.Dispose()
            Return oImage
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        ' Reached only after a reported failure. The grid cell then receives Nothing instead of a
        ' picture.
        Return Nothing
    End Function
#End Region
#End Region
End Class
