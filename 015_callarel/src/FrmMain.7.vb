' Draws the connection key-indicator charts for four levels (company, site, account management,
' employee) and applies the company policy on whether target and GP figures are shown. For each
' level, DrawConnectionIndicators reads the first row of a table in mdsKeyIndicatorData. It then
' asks BelraTix.Charts to render a day bar image and a month bar image as files, and loads each
' file into that level's picture box. CheckPolicyForShowGPValues reads a flag from the session's
' company data, reloading it from the web service when the flag is missing, and shows or hides the
' target, GP and button controls of all four levels. Both routes change controls only through
' SetVisible, which moves the call onto the UI thread when needed.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMain
    Inherits frmBase

#Region "Key Indicator"

    ''' <summary>
    ''' Runs the same routine four times, once per level, and each level is gated by its own blShow
    ''' flag. Both picture boxes of a level are hidden first and are shown again only when a chart
    ''' file comes back. The connection table must have a row with a positive monthly target for any
    ''' chart to appear. The day chart uses the current and difference counts of the day, and the
    ''' month chart uses the month's current count with the month difference as of today.
    ''' </summary>
    Private Sub DrawConnectionIndicators()
        Try
            Dim strFileName As String = ""
            Dim BarChartColor As Color = Color.FromArgb(80, 255, 146)
            Dim BarChartDifferenceColor As Color = Color.FromArgb(255, 75, 75)
            Dim BarBorderColor As Color = Color.Navy
            ' The chart width is the panel width less 115 pixels, and all eight charts share it.
            ' For example, a panel 515 pixels wide gives charts 400 pixels wide, placed 5 pixels
            ' from the left.
            Dim intImage_Width As Integer = pnlKeyIndicatorsLevel2.Width - 115
            Dim intImage_Left As Integer = 5
            ' The chart helper gets the application path and returns the file name of each image
            ' it draws, so every picture box below is filled from a file rather than from an
            ' in-memory image.
            Dim charts As New BelraTix.Charts(GetAppPath())
            ' The green and red key images are passed with every chart as icons for the current
            ' value and the difference value.
            Dim bm_Up As Bitmap = WinResourceFile.key_01_green
            Dim bm_Down As Bitmap = WinResourceFile.key_02_red

            ' A minimized form returns before anything is hidden or redrawn, so the pictures from
            ' the last draw stay as they were until the next call while the window is restored.
            If Me.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If

            ' Hiding both company pictures before the checks means that a disabled level, an empty
            ' table, a target of zero or an empty file name each leave the level blank rather than
            ' showing a chart from an earlier refresh.
            SetVisible(picLevel1_Day, False)
            SetVisible(picLevel1_Month, False)
            If blShowCompanyLevel = True Then
                ' Only row 0 of the table is read, so any further rows have no effect on the
                ' charts.
                If mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows.Count > 0 Then
                    ' A DBNull target counts as 0, so the charts are drawn only for a target above
                    ' zero. For example, a target of 120 goes on to draw, while DBNull, 0 or a
                    ' negative target leaves both pictures hidden. The target itself is not passed
                    ' to the chart.
                    If IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("TargetConnectionofMonth")) > 0 Then

                        'Current connections (Day)
                        Dim CurrConnectionofDay As Decimal = 0
                        ' A DBNull cell leaves the value at 0, so the chart is still drawn, with
                        ' an empty current bar, rather than being skipped.
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofDay")) = False Then CurrConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofDay")), 0)

                        'Difference connections (Day)
                        Dim DifferenceConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofDay")) = False Then DifferenceConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofDay")), 0)

                        ' Draws one bar line with the current count and the difference count. The
                        ' height is taken from the day picture box, so the image fits the control
                        ' it is loaded into.
                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofDay, bm_Up, "Difference connections", DifferenceConnectionofDay, bm_Down, BarBorderColor, intImage_Width, picLevel1_Day.Size.Height)
                        ' In this single-line If, both statements after Then run only for a
                        ' non-empty file name, so an empty name keeps the picture hidden from the
                        ' reset above.
                        If strFileName.Length > 0 Then SetImageProperties(picLevel1_Day, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel1_Day, True)


                        'Current connections (Month)
                        Dim CurrConnectionofMonth As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofMonth")) = False Then CurrConnectionofMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofMonth")), CDec(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("CurrConnectionofMonth")), 0)

                        'Difference connections (Month)
                        Dim DifferenceConnectionofMonthAsOfDay As Decimal = 0
                        ' The month chart pairs the month's current count with the difference as
                        ' of today, not with a difference for the whole month.
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")) = False Then DifferenceConnectionofMonthAsOfDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), 0)

                        ' This uses the same width as the day chart but the month picture box's
                        ' own height, so the two pictures can differ in height.
                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofMonth, bm_Up, "Difference connections", DifferenceConnectionofMonthAsOfDay, bm_Down, BarBorderColor, intImage_Width, picLevel1_Month.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel1_Month, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel1_Month, True)

                    End If

                End If

            End If

            ' The site level repeats the company routine on the ConnectionSiteLevel table and
            ' draws into the picLevel2 controls.
            SetVisible(picLevel2_Day, False)
            SetVisible(picLevel2_Month, False)
            If blShowSiteLevel = True Then
                If mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows.Count > 0 Then
                    ' The same rule applies here: DBNull or a target that is not positive leaves
                    ' both site pictures hidden.
                    If IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("TargetConnectionofMonth")) > 0 Then

                        'Current connections (Day)
                        Dim CurrConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofDay")) = False Then CurrConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofDay")), 0)

                        'Difference connections(Day)
                        Dim DifferenceConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofDay")) = False Then DifferenceConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofDay, bm_Up, "Difference connections", DifferenceConnectionofDay, bm_Down, BarBorderColor, intImage_Width, picLevel2_Day.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel2_Day, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel2_Day, True)


                        'Current connections (Month)
                        Dim CurrConnectionofMonth As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofMonth")) = False Then CurrConnectionofMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofMonth")), CDec(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("CurrConnectionofMonth")), 0)

                        'Difference connections (Month)
                        Dim DifferenceConnectionofMonthAsOfDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")) = False Then DifferenceConnectionofMonthAsOfDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofMonth, bm_Up, "Difference connections", DifferenceConnectionofMonthAsOfDay, bm_Down, BarBorderColor, intImage_Width, picLevel2_Month.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel2_Month, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel2_Month, True)

                    End If
                End If
            End If

            ' The account management level draws into the picLevel4 controls and the employee
            ' level below draws into picLevel3, so the control numbers do not follow the order of
            ' the blocks.
            SetVisible(picLevel4_Day, False)
            SetVisible(picLevel4_Month, False)
            If blShowAccountManagementLevel = True Then
                If mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows.Count > 0 Then
                    ' A missing or zero monthly target on the first row skips both account
                    ' management charts.
                    If IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("TargetConnectionofMonth")) > 0 Then

                        'Current connections (Day)
                        Dim CurrConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofDay")) = False Then CurrConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofDay")), 0)

                        'Difference connectiosn (Day)
                        Dim DifferenceConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofDay")) = False Then DifferenceConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofDay, bm_Up, "Difference connections", DifferenceConnectionofDay, bm_Down, BarBorderColor, intImage_Width, picLevel4_Day.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel4_Day, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel4_Day, True)


                        'Current connections (Month)
                        Dim CurrConnectionofMonth As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofMonth")) = False Then CurrConnectionofMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofMonth")), CDec(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("CurrConnectionofMonth")), 0)

                        'Difference connections(Month)
                        Dim DifferenceConnectionofMonthAsOfDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")) = False Then DifferenceConnectionofMonthAsOfDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofMonth, bm_Up, "Difference connections", DifferenceConnectionofMonthAsOfDay, bm_Down, BarBorderColor, intImage_Width, picLevel4_Month.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel4_Month, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel4_Month, True)

                    End If
                End If
            End If

            ' The employee block runs last. Its pictures are reset even when the earlier levels
            ' drew nothing.
            SetVisible(picLevel3_Day, False)
            SetVisible(picLevel3_Month, False)
            If blShowEmployeeLevel = True Then
                If mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows.Count > 0 Then
                    ' The employee charts need the same positive target on row 0 of
                    ' ConnectionEmployeeLevel.
                    If IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("TargetConnectionofMonth")) > 0 Then

                        'Current connectiosn (Day)
                        Dim CurrConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofDay")) = False Then CurrConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofDay")), 0)

                        'Difference connections (Day)
                        Dim DifferenceConnectionofDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofDay")) = False Then DifferenceConnectionofDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofDay, bm_Up, "Difference connections", DifferenceConnectionofDay, bm_Down, BarBorderColor, intImage_Width, picLevel3_Day.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel3_Day, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel3_Day, True)


                        'Current connections (Month)
                        Dim CurrConnectionofMonth As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofMonth")) = False Then CurrConnectionofMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofMonth")), CDec(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("CurrConnectionofMonth")), 0)

                        'Difference connections (Month)
                        Dim DifferenceConnectionofMonthAsOfDay As Decimal = 0
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")) = False Then DifferenceConnectionofMonthAsOfDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0)("DifferenceConnectionofMonthAsOfDay")), 0)

                        strFileName = charts.DrawBar_SingleLinePercentage_withImgs("Current connections", CurrConnectionofMonth, bm_Up, "Difference connections", DifferenceConnectionofMonthAsOfDay, bm_Down, BarBorderColor, intImage_Width, picLevel3_Month.Size.Height)
                        If strFileName.Length > 0 Then SetImageProperties(picLevel3_Month, intImage_Width, intImage_Left, strFileName) : SetVisible(picLevel3_Month, True)

                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure goes to the caller. Levels that were already processed keep their new
            ' state, and pictures hidden before the failing step stay hidden.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides a control from any thread. Progress bars are shown or hidden, navigation
    ''' buttons have their blinking switched, and every other control has its Visible property set.
    ''' </summary>
    Private Sub SetVisible(control As System.Windows.Forms.Control, visible As Boolean)
        ' When called off the UI thread, the method calls itself again through the form's Invoke
        ' with the same arguments. Invoke waits until the UI thread has run it, so the change has
        ' taken effect when SetVisible returns.
        If control.InvokeRequired Then
            Dim d As New SetVisibleDeleagte(AddressOf SetVisible)
            Me.Invoke(d, New Object() {control, visible})
        Else
            ' The type check is an exact match with Is, so a class derived from ProgressBar or
            ' NaviButton falls through to the plain Visible branch.
            If control.[GetType]() Is GetType(System.Windows.Forms.ProgressBar) Then
                If visible = True Then
                    DirectCast(control, System.Windows.Forms.ProgressBar).Show()
                Else
                    DirectCast(control, System.Windows.Forms.ProgressBar).Hide()
                End If
            ElseIf control.[GetType]() Is GetType(Guifreaks.NavigationBar.NaviButton) Then
                ' For a navigation button the flag turns blinking on or off instead of hiding it,
                ' so the button stays on screen when false is passed.
                DirectCast(control, Guifreaks.NavigationBar.NaviButton).Blink = visible
            Else
                control.Visible = visible
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the target, GP, achieved and top-salesperson GP figures and the level buttons when the
    ''' company shows targets as percentages only; otherwise it shows them. No value is assigned to
    ''' the function, so it returns Nothing, and the work is done by the visibility changes.
    ''' </summary>
    Private Function CheckPolicyForShowGPValues()
        Try
            ' This reads the first row of the first table of the session's company data. An empty
            ' table raises an error that ends up in the message box below.
            Dim rowCompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
            Dim CanShowGPTargets As Boolean = True
            ' A missing flag triggers a fresh company list from the web service for the session's
            ' dealer code. The result replaces cSession.CompanyData, so later reads get the
            ' reloaded data, and the row is taken again from it.
            If rowCompany("bShowTargetsAsPercentageOnly") Is Nothing OrElse IsDBNull(rowCompany("bShowTargetsAsPercentageOnly")) Then
                cSession.CompanyData = Common.oWS.CompanyList(cSession.DealerCode)
                rowCompany = cSession.CompanyData.Tables(0).Rows(0)
            End If
            ' A flag that is still DBNull after the reload leaves the figures shown.
            If IsDBNull(rowCompany("bShowTargetsAsPercentageOnly")) = False AndAlso CType(rowCompany("bShowTargetsAsPercentageOnly"), Boolean) = True Then CanShowGPTargets = False

            ' A single flag drives every control below, so all four levels always switch together
            ' and no level can show its targets while another hides them.
            SetVisible(lblLevel1DayTarget, CanShowGPTargets)
            SetVisible(lblLevel1MonthTarget, CanShowGPTargets)
            SetVisible(lblLevel1MonthTargetFixed, CanShowGPTargets)

            SetVisible(lblLevel2DayTarget, CanShowGPTargets)
            SetVisible(lblLevel2MonthTarget, CanShowGPTargets)
            SetVisible(lblLevel2MonthTargetFixed, CanShowGPTargets)

            SetVisible(lblLevel3DayTarget, CanShowGPTargets)
            SetVisible(lblLevel3MonthTarget, CanShowGPTargets)
            SetVisible(lblLevel3MonthTargetFixed, CanShowGPTargets)

            SetVisible(lblLevel4DayTarget, CanShowGPTargets)
            SetVisible(lblLevel4MonthTarget, CanShowGPTargets)
            SetVisible(lblLevel4MonthTargetFixed, CanShowGPTargets)

            ' The level buttons follow the same flag. Any of them that is a NaviButton has its
            ' blinking switched by SetVisible instead of being hidden.
            SetVisible(btnLevel1Day, CanShowGPTargets)
            SetVisible(btnLevel1Month, CanShowGPTargets)
            SetVisible(btnLevel2Day, CanShowGPTargets)
            SetVisible(btnLevel2Month, CanShowGPTargets)
            SetVisible(btnLevel3Day, CanShowGPTargets)
            SetVisible(btnLevel3Month, CanShowGPTargets)
            SetVisible(btnLevel4Day, CanShowGPTargets)
            SetVisible(btnLevel4Month, CanShowGPTargets)

            ' The achieved-GP labels for day and month at each level follow the target labels.
            SetVisible(lblLevel1DayTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel1MonthTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel2DayTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel2MonthTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel3DayTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel3MonthTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel4DayTargetGPachieved, CanShowGPTargets)
            SetVisible(lblLevel4MonthTargetGPachieved, CanShowGPTargets)

            ' The top salesperson GP labels are hidden too, so no GP amount stays on screen when
            ' only percentages are allowed.
            SetVisible(lblLevel1Day_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel1Month_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel2Day_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel2Month_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel3Day_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel3Month_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel4Day_TopSalePersonGP, CanShowGPTargets)
            SetVisible(lblLevel4Month_TopSalePersonGP, CanShowGPTargets)

        Catch ex As Exception
            ' Errors are shown to the user and not passed on. Controls switched before the failure
            ' keep their new state, and the rest keep their previous visibility.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
