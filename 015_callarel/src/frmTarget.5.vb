' Builds and fills the DataSets behind the target grids. Site targets are turned into twelve month
' rows per site, ready for saving. Employee targets are loaded from the web service, laid out as a
' GP row and a connection row per employee, and filled month by month.
' PopulateEmployeeTargetDataGridView must run after LoadEmployeeTarget, since it sizes the grid
' from the loaded TotalEmployees. MapEmployeeLevelTarget must run after both, because it writes
' into the row pairs by position. Errors in the save and map steps are shown in a message box,
' while load and populate errors go back to the caller.
Imports Calritro.View.Common
Partial Public Class frmTarget
    Inherits frmBase
#Region " Variables "
#End Region

#Region "Create DataSet "
    ''' <summary>
    ''' Copies the site grid into tblSiteChannelTarget as one row per site per month, with the GP
    ''' figures in Target and TotalTarget and the connection figures in TargetConnection and
    ''' TotalTargetConnection. mdsSiteChannelTarget must already hold that table, and existing rows
    ''' for a site and month are updated in place rather than duplicated.
    ''' </summary>
    Private Sub CreateSiteChannelTargetDataSet_for_Save(ByVal iYear As Integer, ByVal iChannelID As Integer)
        Try
            Dim dr, dr1 As DataRow
            Dim siteID, chk, i As Integer

            ' First pass tops each GP site up to twelve rows. For example, a site that already has
            ' nine rows with a positive month gets three new rows whose Month is -1, which marks
            ' them as not yet given a month.
            For Each dr In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1) '' loop for detail row 1 
                siteID = CInt(dr("OwnerID"))
                chk = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("[Month] > 0 and SiteID =" & siteID).Length
                If chk < 12 Then
                    For i = 0 To (12 - chk) - 1
                        dr1 = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").NewRow
                        dr1("Month") = -1
                        dr1("Year") = iYear
                        dr1("ChannelID") = iChannelID
                        dr1("SiteID") = siteID
                        ' SiteChannelID is set to the site's ID on the new rows.
                        dr1("SiteChannelID") = siteID
                        mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Rows.Add(dr1)
                    Next
                End If
            Next

            ' Second pass gives each missing month (1 to 12) of a site the first row in the whole
            ' table still marked -1, so that every month exists afterwards. In the nine-row
            ' example, months 10, 11 and 12 would be found missing and assigned.
            For Each dr In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                siteID = CInt(dr("OwnerID"))
                For i = 1 To 12
                    If mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("SiteID=" & siteID & " and [Month]=" & i).Length = 0 Then
                        dr1 = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("[Month]=" & -1)(0)
                        dr1("Month") = i
                    End If
                Next
            Next

            ' Third pass needs a row for every site and month, which the two passes above provide.
            ' It writes the year Total into each of the twelve rows and the matching month's value
            ' and day count into Target and NoOfDays.
            For Each dr In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 1)
                siteID = CInt(dr("OwnerID"))
                For i = 1 To 12
                    dr1 = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("SiteID=" & siteID & " and [Month]=" & i)(0)

                    dr1("TotalTarget") = dr("Total")
                    Select Case i
                        Case 1
                            dr1("Target") = dr("Jan")
                            dr1("NoOfDays") = dr("DaysJan")
                        Case 2
                            dr1("Target") = dr("Feb")
                            dr1("NoOfDays") = dr("DaysFeb")
                        Case 3
                            dr1("Target") = dr("Mar")
                            dr1("NoOfDays") = dr("DaysMar")
                        Case 4
                            dr1("Target") = dr("Apr")
                            dr1("NoOfDays") = dr("DaysApr")
                        Case 5
                            dr1("Target") = dr("May")
                            dr1("NoOfDays") = dr("DaysMay")
                        Case 6
                            dr1("Target") = dr("Jun")
                            dr1("NoOfDays") = dr("DaysJun")
                        Case 7
                            dr1("Target") = dr("Jul")
                            dr1("NoOfDays") = dr("DaysJul")
                        Case 8
                            dr1("Target") = dr("Aug")
                            dr1("NoOfDays") = dr("DaysAug")
                        Case 9
                            dr1("Target") = dr("Sep")
                            dr1("NoOfDays") = dr("DaysSep")
                        Case 10
                            dr1("Target") = dr("Oct")
                            dr1("NoOfDays") = dr("DaysOct")
                        Case 11
                            dr1("Target") = dr("Nov")
                            dr1("NoOfDays") = dr("DaysNov")
                        Case 12
                            dr1("Target") = dr("Dec")
                            dr1("NoOfDays") = dr("DaysDec")
                    End Select
                Next
            Next

            ' Connection rows (TargetType 2) are matched to month rows only by SiteID. A site with
            ' a connection row but no GP row has no month rows, so indexing (0) throws and the
            ' catch below ends the method early.
            For Each dr In mdsSiteDataGridView.Tables("tblSiteTarget").Select("TargetType =" & 2)
                siteID = CInt(dr("OwnerID"))
                For i = 1 To 12
                    dr1 = mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("SiteID=" & siteID & " and [Month]=" & i)(0)
                    dr1("TotalTargetConnection") = dr("Total")
                    Select Case i
                        Case 1
                            dr1("TargetConnection") = dr("Jan")
                        Case 2
                            dr1("TargetConnection") = dr("Feb")
                        Case 3
                            dr1("TargetConnection") = dr("Mar")
                        Case 4
                            dr1("TargetConnection") = dr("Apr")
                        Case 5
                            dr1("TargetConnection") = dr("May")
                        Case 6
                            dr1("TargetConnection") = dr("Jun")
                        Case 7
                            dr1("TargetConnection") = dr("Jul")
                        Case 8
                            dr1("TargetConnection") = dr("Aug")
                        Case 9
                            dr1("TargetConnection") = dr("Sep")
                        Case 10
                            dr1("TargetConnection") = dr("Oct")
                        Case 11
                            dr1("TargetConnection") = dr("Nov")
                        Case 12
                            dr1("TargetConnection") = dr("Dec")
                    End Select
                Next
            Next

        Catch ex As Exception
            ' The exception is shown and not rethrown, so the caller carries on with whatever rows
            ' were written before the failure.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Load , Populate, Map  Employee Target"

    ''' <summary>
    ''' Replaces mdsEmployeeTarget with the service's list for the given year and the session's
    ''' dealer code. The freshly created DataSet is discarded once the call returns.
    ''' </summary>
    Private Sub LoadEmployeeTarget(ByVal iYear As Integer)
        Try
            mdsEmployeeTarget = New DataSet
            mdsEmployeeTarget = oWS.EmployeeTargetListWithNames(iYear, cSession.DealerCode)
        Catch ex As Exception
            ' Rethrown so the caller decides how a failed load is reported.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the employee grid as one GP row followed by one connection row per employee. Each
    ''' employee therefore owns the pair at indexes 2k and 2k+1, which MapEmployeeLevelTarget relies
    ''' on when it steps by two and reads the connection row at index plus one.
    ''' </summary>
    Private Sub PopulateEmployeeTargetDataGridView()
        Try
            Dim dr, drGP, drConnection As DataRow
            Dim i As Integer
            Dim iTotalEmployee As Integer

            ' The grid uses the same column layout as the site grid, requested with
            ' DataSetType.Site.
            mdsEmployeeDataGridView = CreateTargetDataSet(DataSetType.Site, "tblEmployeeTargetGrid")
            ' The row count comes from TotalEmployees on the first loaded row, so an empty
            ' tblEmployeeTarget throws here and the error goes to the caller. A value of zero
            ' leaves the grid empty.
            iTotalEmployee = CInt(mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows(0)("TotalEmployees"))
            For i = 0 To iTotalEmployee - 1
                drGP = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").NewRow
                drGP("TargetType") = TargetType.GPTarget
                mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Add(drGP)

                drConnection = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").NewRow
                drConnection("TargetType") = TargetType.ConnectionTarget
                mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.Add(drConnection)
            Next

            ' Every row starts with zero months and total, and OwnerID 0 until
            ' MapEmployeeLevelTarget assigns employees. The Days columns are not set here.
            For Each dr In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows
                dr("Jan") = 0
                dr("Feb") = 0
                dr("Mar") = 0
                dr("Apr") = 0
                dr("May") = 0
                dr("Jun") = 0
                dr("Jul") = 0
                dr("Aug") = 0
                dr("Sep") = 0
                dr("Oct") = 0
                dr("Nov") = 0
                dr("Dec") = 0
                dr("Total") = 0
                dr("Link") = "Set Days"
                dr("OwnerID") = 0
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes each employee's ID into the OwnerID of a pair, then fills each employee's pair from
    ''' the year's rows.
    ''' </summary>
    Private Sub MapEmployeeLevelTarget(ByVal iYear As Integer)
        Try
            Dim i, iEmployeeID, iOldEmployeeID, iDrEmployeeCounter, iMonth As Integer
            Dim dtr, dtr1 As DataRow
            Dim dtrGP, dtrConnection, dtr2 As DataRow

            ' OwnerIDs are assigned pair by pair from the top, in the order of the EmpTargetID 0
            ' rows, the order FormatEmployeeHeaderRows names the rows in.
            For Each dtr2 In mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("EmpTargetID=0")
                ' iOldEmployeeID starts at 0, so only consecutive repeats of an EmployeeID share a
                ' pair. An ID that appears again after another one takes a further pair.
                iEmployeeID = CInt(dtr2("EmployeeID"))
                If iEmployeeID <> iOldEmployeeID Then
                    ' If there are more distinct EmployeeIDs than TotalEmployees pairs, Rows(i)
                    ' runs past the end and the catch at the bottom shows the error before any
                    ' month is mapped.
                    dtrGP = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows(i)
                    dtrGP("OwnerID") = iEmployeeID

                    dtrConnection = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows(i + 1)
                    dtrConnection("OwnerID") = iEmployeeID

                    iOldEmployeeID = iEmployeeID
                    ' Moves past both rows of the pair just named, to the next employee's GP row.
                    i += 2
                End If
            Next

            ' Reset so that the first employee below is not skipped when it matches the last ID
            ' from the loop above.
            iEmployeeID = 0
            iOldEmployeeID = 0
            ' Each employee's year rows fill the pair that holds its OwnerID; an employee with no
            ' pair is left out. Because iOldEmployeeID starts at 0, an EmployeeID of 0 is never
            ' mapped.
            For Each dtr In mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("[Year]=" & iYear)
                iEmployeeID = CInt(dtr("EmployeeID"))

                If iEmployeeID <> iOldEmployeeID Then
                    ' Looks up the employee's GP row by OwnerID instead of by position, so the
                    ' year rows may come in any order relative to the pairs.
                    Dim drPair() As DataRow = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType=1 and OwnerID=" & iEmployeeID)
                    ' Skips before iOldEmployeeID is updated, so each further row of an unmapped
                    ' employee repeats this lookup.
                    If drPair.Length = 0 Then Continue For
                    ' The row index is kept so the connection row can be found at the next index.
                    iDrEmployeeCounter = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows.IndexOf(drPair(0))
                    ' Month rows are picked by EmployeeID and a positive Month only; the inner
                    ' loop does not filter on year.
                    For Each dtr1 In mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("[Month]>0 and EmployeeID=" & iEmployeeID)
                        dtrGP = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows(iDrEmployeeCounter)
                        ' A null Month becomes 0, which matches no Case, so such a row only sets
                        ' the totals.
                        iMonth = CInt(IIf(IsDBNull((dtr1("Month"))), 0, dtr1("Month")))
                        ' Total is rewritten by every month row, so the last row read decides the
                        ' value shown.
                        dtrGP("Total") = CDec(IIf(IsDBNull(dtr1("TotalTarget")), 0, dtr1("TotalTarget")))
                        Select Case iMonth
                            Case 1
                                ' Amount and NoOfDays are copied as they are, including nulls,
                                ' unlike TargetConnection below, which turns null into 0.
                                dtrGP("Jan") = dtr1("Amount")
                                dtrGP("DaysJan") = dtr1("NoOfDays")
                            Case 2
                                dtrGP("Feb") = dtr1("Amount")
                                dtrGP("DaysFeb") = dtr1("NoOfDays")
                            Case 3
                                dtrGP("Mar") = dtr1("Amount")
                                dtrGP("DaysMar") = dtr1("NoOfDays")
                            Case 4
                                dtrGP("Apr") = dtr1("Amount")
                                dtrGP("DaysApr") = dtr1("NoOfDays")
                            Case 5
                                dtrGP("May") = dtr1("Amount")
                                dtrGP("DaysMay") = dtr1("NoOfDays")
                            Case 6
                                dtrGP("Jun") = dtr1("Amount")
                                dtrGP("DaysJun") = dtr1("NoOfDays")
                            Case 7
                                dtrGP("Jul") = dtr1("Amount")
                                dtrGP("DaysJul") = dtr1("NoOfDays")
                            Case 8
                                dtrGP("Aug") = dtr1("Amount")
                                dtrGP("DaysAug") = dtr1("NoOfDays")
                            Case 9
                                dtrGP("Sep") = dtr1("Amount")
                                dtrGP("DaysSep") = dtr1("NoOfDays")
                            Case 10
                                dtrGP("Oct") = dtr1("Amount")
                                dtrGP("DaysOct") = dtr1("NoOfDays")
                            Case 11
                                dtrGP("Nov") = dtr1("Amount")
                                dtrGP("DaysNov") = dtr1("NoOfDays")
                            Case 12
                                dtrGP("Dec") = dtr1("Amount")
                                dtrGP("DaysDec") = dtr1("NoOfDays")
                        End Select
                        dtrConnection = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows(iDrEmployeeCounter + 1)
                        ' A null connection total is written as 0.
                        dtrConnection("Total") = CDec(IIf(IsDBNull(dtr1("TotalTargetConnection")), 0, dtr1("TotalTargetConnection")))
                        Select Case iMonth
                            Case 1
                                dtrConnection("Jan") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysJan") = dtr1("NoOfDays")
                            Case 2
                                dtrConnection("Feb") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysFeb") = dtr1("NoOfDays")
                            Case 3
                                dtrConnection("Mar") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysMar") = dtr1("NoOfDays")
                            Case 4
                                dtrConnection("Apr") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysApr") = dtr1("NoOfDays")
                            Case 5
                                dtrConnection("May") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysMay") = dtr1("NoOfDays")
                            Case 6
                                dtrConnection("Jun") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysJun") = dtr1("NoOfDays")
                            Case 7
                                dtrConnection("Jul") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysJul") = dtr1("NoOfDays")
                            Case 8
                                dtrConnection("Aug") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysAug") = dtr1("NoOfDays")
                            Case 9
                                dtrConnection("Sep") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysSep") = dtr1("NoOfDays")
                            Case 10
                                dtrConnection("Oct") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysOct") = dtr1("NoOfDays")
                            Case 11
                                dtrConnection("Nov") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysNov") = dtr1("NoOfDays")
                            Case 12
                                dtrConnection("Dec") = IIf(IsDBNull(dtr1("TargetConnection")), 0, dtr1("TargetConnection"))
                                dtrConnection("DaysDec") = dtr1("NoOfDays")
                        End Select
                        ' Set only when the employee has at least one month row. Later year rows
                        ' of the same employee are skipped after that, so each consecutive run is
                        ' mapped once.
                        iOldEmployeeID = iEmployeeID
                    Next
                End If
            Next

        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the grid may be left with OwnerIDs
            ' assigned but only some months filled.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
