' Reads the dashboard's display settings (colours, fonts, refresh intervals, captions, site and
' sort order) from a per-user registry key into form fields, or resets those fields to built-in
' values. It also applies the captions, loads the site lookup table used for the window title, and
' sizes the top panel from the day's data before handing off to AddRowsToGrids and InitializeGrid.
' SetFormTitle reads mdsLookups for any non-zero site, so LoadLookups must run before it. Each
' method catches its own exceptions and shows them in a critical message box instead of passing
' them on.
Option Compare Text

Imports Calritro.View.Common
Imports Microsoft.Win32
Imports callarel.mCommon

Partial Public Class frmDashboard
    Inherits callarel.frmBase

#Region "Variable"

#End Region

#Region " Public Methodes "
    ''' <summary>
    ''' Each GetValue falls back to the field's current value, so a setting missing from the
    ''' registry keeps whatever was there before, such as the values from SetDefaultConfiguration.
    ''' </summary>
    Private Sub GetConfigurationFromRegistry()
        Dim oReg As RegistryKey = Nothing
        Try
            Dim oRegCU As RegistryKey
            oRegCU = Registry.CurrentUser
            ' The key is opened writable and created when absent, so a first run leaves an empty
            ' key and every field keeps its current value.
            oReg = oRegCU.OpenSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration", True)
            If oReg Is Nothing Then
                oReg = oRegCU.CreateSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration")
            End If

            ' Colours are stored as packed ARGB integers: ToArgb supplies the default and FromArgb
            ' rebuilds the Color from the stored number.
            ctHeaderBackGround = Color.FromArgb(oReg.GetValue("TopHeaderBackground", ctHeaderBackGround.ToArgb))
            ctDetailBackGround = Color.FromArgb(oReg.GetValue("TopRowBackground", ctDetailBackGround.ToArgb))
            coDetailBackGround = Color.FromArgb(oReg.GetValue("BottomRowBackground", coDetailBackGround.ToArgb))
            cTodayBackGround = Color.FromArgb(oReg.GetValue("TodayBackground", cTodayBackGround.ToArgb))
            cGPBackGround = Color.FromArgb(oReg.GetValue("GPBackground", cGPBackGround.ToArgb))
            cConnectionBackGround = Color.FromArgb(oReg.GetValue("ConnectionBackground", cConnectionBackGround.ToArgb))
            cAlternativeBackGround1 = Color.FromArgb(oReg.GetValue("AlternativeBackground1", cAlternativeBackGround1.ToArgb))
            cAlternativeBackGround2 = Color.FromArgb(oReg.GetValue("AlternativeBackground2", cAlternativeBackGround2.ToArgb))
            ' GetValue returns Object and the assignments rely on implicit conversion, so a stored
            ' value that won't convert throws, and every setting after it keeps its earlier value.
            miRefreshAll = oReg.GetValue("RefreshTime", miRefreshAll)
            miRefreshAll = oReg.GetValue("RefreshTime", miRefreshAll)
            miRefreshDetails = oReg.GetValue("PageRefreshTime", miRefreshDetails)
            mbShowWeekEnd = oReg.GetValue("ShowWeekend", mbShowWeekEnd)
            mbShowGP = oReg.GetValue("ShowGP", mbShowGP)
            stHeaderFont = oReg.GetValue("TopHeaderFont", stHeaderFont)
            stDetailFont = oReg.GetValue("TopRowFont", stDetailFont)
            soDetailFont = oReg.GetValue("BottomRowFont", soDetailFont)
            sTodayFont = oReg.GetValue("TodayFont", sTodayFont)
            itHeaderFontSize = oReg.GetValue("TopHeaderFontSize", itHeaderFontSize)
            itDetailFontSize = oReg.GetValue("TopRowFontSize", itDetailFontSize)
            ioDetailFontSize = oReg.GetValue("BottomRowFontSize", ioDetailFontSize)
            iTodayFontSize = oReg.GetValue("TodayFontSize", iTodayFontSize)
            cFontColorToday = Color.FromArgb(oReg.GetValue("TodayFontColour", cFontColorToday.ToArgb))
            cFontColorHeader = Color.FromArgb(oReg.GetValue("HeaderFontColour", cFontColorHeader.ToArgb))
            cFontColorDetail = Color.FromArgb(oReg.GetValue("DetailFontColour", cFontColorDetail.ToArgb))
            msTopGridCaption = oReg.GetValue("TopGridCaption", msTopGridCaption)
            msBottomGridCaption = oReg.GetValue("BottomGridCaption", msBottomGridCaption)
            miSiteID = oReg.GetValue("SiteID", miSiteID)
            mSortBy = oReg.GetValue("SortBy", mSortBy)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' The key is closed whether or not reading failed.
            If oReg IsNot Nothing Then oReg.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Colours are given as packed ARGB integers, the same form GetConfigurationFromRegistry reads
    ''' back. Unlike the registry load, this method also builds the four bold Font objects from the
    ''' names and sizes it sets.
    ''' </summary>
    Public Sub SetDefaultConfiguration()
        Try
            ctHeaderBackGround = Color.FromArgb(-9718090)
            ctDetailBackGround = Color.FromArgb(-6301223)
            coDetailBackGround = Color.FromArgb(-2560531)
            cTodayBackGround = Color.FromArgb(-5384708)
            cGPBackGround = Color.FromArgb(-1573122)
            cConnectionBackGround = Color.FromArgb(-8323073)
            cAlternativeBackGround1 = Color.FromArgb(-1573122)
            cAlternativeBackGround2 = Color.FromArgb(-8323073)
            cFontColorToday = Color.FromArgb(-65536)
            cFontColorHeader = Color.FromArgb(-16777216)
            cFontColorDetail = Color.FromArgb(-16777216)
            miRefreshAll = 2
            miRefreshDetails = 10
            mbShowWeekEnd = True
            mbShowGP = True
            stHeaderFont = "Calibri"
            stDetailFont = "Calibri"
            soDetailFont = "Calibri"
            sTodayFont = "Calibri"
            itHeaderFontSize = 12
            itDetailFontSize = 10
            ioDetailFontSize = 9
            iTodayFontSize = 10
            FontTopHeader = New Font(stHeaderFont, itHeaderFontSize, FontStyle.Bold)
            FontTopDetail = New Font(stDetailFont, itDetailFontSize, FontStyle.Bold)
            FontOtherDetail = New Font(soDetailFont, ioDetailFontSize, FontStyle.Bold)
            FontToday = New Font(sTodayFont, iTodayFontSize, FontStyle.Bold)
            ' A site ID of 0 gives the all-sites title in SetFormTitle, and empty captions hide
            ' both caption panels in SetGridCaptions.
            miSiteID = 0
            msTopGridCaption = ""
            msBottomGridCaption = ""
            mSortBy = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Private Methodes "
    Private Sub SetGridCaptions()
        Try
            ' Both panels are shown or hidden together. For example, a top caption "A" with an
            ' empty bottom caption shows both panels, and the bottom label is blank.
            If msTopGridCaption.Length > 0 OrElse msBottomGridCaption.Length > 0 Then
                pnlTopCaption.Visible = True
                pnlBottomCaption.Visible = True
                lblTopCaption.Text = msTopGridCaption
                lblBottomCaption.Text = msBottomGridCaption
            Else
                pnlTopCaption.Visible = False
                pnlBottomCaption.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadLookups()
        Try
            ' A new DataSet replaces any earlier lookups, so calling this again does not pile up
            ' duplicate site rows.
            mdsLookups = New DataSet
            mdsLookups.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub SetGridHeight(ByRef dt As DataTable)
        Try
            Dim iTopCount As Integer = 0
            ' Sorting by GP always reserves five top rows. Otherwise the count is the number of
            ' leading rows with a non-null, non-zero value in the current-day column, capped at
            ' five. For example, values 8, 3, 0, 7 give 2, because the loop stops at the first
            ' zero.
            If mSortBy = 1 Then ' order by gp
                iTopCount = 5
            Else
                For Each oRow As DataRow In dt.Rows
                    If iTopCount < 5 Then
                        If IsDBNull(oRow.Item(miCurrentDay)) OrElse oRow.Item(miCurrentDay) = 0 Then
                            Exit For
                        End If
                        iTopCount += 1
                    End If
                Next
            End If

            miTopEmployeeCount = iTopCount


            ' With no top performers, the top panel shrinks to a strip instead of keeping its full
            ' height.
            If iTopCount = 0 Then
                pnlTopFive.Height = 60
            Else
                pnlTopFive.Height = 364
            End If
            ' The "/" gives a Double and Int rounds it down, so only whole rows count; for
            ' example, a grid height of 300 with rows of 22 gives 13.
            miOtherEmployeeCount = Int(CInt(Me.dgvOther.Height) / CInt(Me.dgvOther.RowTemplate.Height))

            ' Both counts are set before these calls.
            AddRowsToGrids()
            InitializeGrid()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SetFormTitle()
        Try
            If miSiteID = 0 Then
                Me.Text = TranslateText("top performance for all sites", "")
            ElseIf mdsLookups.Tables("tblSite").Select("SiteID=" & miSiteID).Length > 0 Then
                Dim sSiteName As String
                sSiteName = CType(mdsLookups.Tables("tblSite").Select("SiteID=" & miSiteID)(0)("Name"), String)
                Me.Text = "salestar connect - " & TranslateText("top performance for", "") & " " & sSiteName
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
