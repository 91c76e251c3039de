' Decides whether the logged-in employee may use the target features, and draws day and month
' gross profit bars on the main form. Both permission functions look for a row with a given
' function id in the session's tblEmployeeFunction table and treat any exception as a denial.
' DrawIndicators reads the first row of up to four tables in mdsKeyIndicatorData, one per level
' that its blShow flag allows. For each bar it asks a BelraTix.Charts object for an image file
' path and points a picture box at that path. The flags and the dataset must be filled before
' DrawIndicators runs, because a missing table name gives Nothing and reading its Rows throws.
Option Compare Text
Imports Calritro.View.Presenter
Imports Calritro.View
Imports Calritro.View.Common
Imports callarel.WinResourceFile
Imports System.Data.SqlClient
Imports salestar.CardTransaction
Imports BelraTix
Partial Public Class frmMain
    Inherits frmBase

#Region "Declarations"

    'Key Indicator security levels

    'Key Indicator bar chart dimensions

#End Region

#Region "Target Connections"

    ''' <summary>
    ''' Returns whether the target connections feature is allowed. When the session's function table
    ''' exists and has rows, the answer depends only on whether function 1080 is among them. Only
    ''' when the table is missing or empty does the code fall back to AccessPermited. Any exception
    ''' along either path returns False.
    ''' </summary>
    Private Function ShowTargetConnections() As Boolean
        Try
            Dim rows() As DataRow
            'Check for permission
            If Not cSession.EmployeeFunction Is Nothing AndAlso Not cSession.EmployeeFunction.Tables("tblEmployeeFunction") Is Nothing AndAlso _
                cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Count > 0 Then
                ' The concatenation builds the filter "functionid = 1080". For example, if the
                ' table holds function ids 143 and 1080, Select returns one row and the function
                ' returns True.
                rows = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & 1080)
                If rows.Length > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If

            'Alternative security set-up
            Return AccessPermited(1080, 2, cSession.LogedInEmployeeID)
        Catch ex As Exception
            'Assume permission denied
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like ShowTargetConnections but checks function 143. For example, rows with ids 143 and
    ''' 200 give True, and rows with only 200 give False.
    ''' </summary>
    Private Function TargetSetupAllowed() As Boolean
        Try
            Dim rows() As DataRow
            'Check for permission
            If Not cSession.EmployeeFunction Is Nothing AndAlso Not cSession.EmployeeFunction.Tables("tblEmployeeFunction") Is Nothing AndAlso _
                cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Count > 0 Then
                rows = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & 143)
                If rows.Length > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If

            ' Unlike ShowTargetConnections, this has no fallback check. A missing or empty
            ' function table therefore always means setup is not allowed.
            Return False
        Catch ex As Exception
            'Assume permission denied
            Return False
        End Try
    End Function


#End Region

#Region " Key indicators "

    ''' <summary>
    ''' Redraws the day and month gross profit bars for every level the employee may see. Each bar
    ''' is rendered to a file by BelraTix.Charts and shown through the file path. Exceptions
    ''' are passed on to the caller.
    ''' </summary>
    Private Sub DrawIndicators()

        ' The same variable holds the result of each of the eight draw calls in turn. Each check
        ' reads only the path returned by the call just before it.
        Dim sTempFile As String = ""

        Try

            Dim colLine As Color = Color.FromArgb(80, 255, 146)
            Dim colWarnLine As Color = Color.FromArgb(255, 75, 75)
            Dim colFrame As Color = Color.Navy

            ' Every bar gets the same width and left edge, taken from the level 2 panel. For
            ' example, a panel 400 pixels wide gives bars 285 pixels wide starting 5 pixels from
            ' the left.
            Dim intWidth As Integer = pnlKeyIndicatorsLevel2.Width - 115
            Dim intLeft As Integer = 5

            ' One chart object, created with the application path, is reused for every bar drawn
            ' below.
            Dim ImgObj As New BelraTix.Charts(mCommon.GetAppPath)

            Dim icoGreen As Bitmap = key_01_green
            Dim icoRed As Bitmap = key_02_red


            ' This exit comes before any picture box is hidden. So when the form is minimized, the
            ' bars keep whatever images they showed last.
            If Me.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If

            'Level 1
            picLevel1_Day.Visible = False
            ' Both boxes of the level are hidden before its flag and data are checked. They stay
            ' hidden if the level is not allowed, the table has no rows, the target is not above
            ' zero, or the chart returns an empty path.
            picLevel1_Month.Visible = False
            If blShowCompanyLevel Then
                ' The whole level is gated on the month target in the first row only. A DBNull
                ' target counts as 0, and the IIf result is an Object, so the "> 0" comparison is
                ' late-bound. A target of 0 or less skips both the day bar and the month bar.
                If mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("TargetGPofMonth")) > 0 Then

                    ' GP of DAY
                    Dim curGPDay As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofDay")) Then
                        ' A DBNull value leaves curGPDay at 0 rather than failing. The same
                        ' pattern guards every figure read below.
                        curGPDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofDay")), 0)
                    End If

                    Dim curGPDelta As Decimal = 0
                    ' The day bar's second segment is the day's difference figure. It is drawn
                    ' with the red icon, while the current figure uses the green one.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofDay")) Then
                        curGPDelta = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofDay")), 0)
                    End If

                    ' The bar is sized to the shared width and to the height of its own picture
                    ' box. An empty returned path means no image is available, and the box stays
                    ' hidden.
                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPDay, icoGreen, "Difference GP", curGPDelta, icoRed, colFrame, intWidth, picLevel1_Day.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel1_Day.Left = intLeft
                        picLevel1_Day.Width = intWidth
                        ' The picture box loads the image from this path. The left edge and width
                        ' are set first so the box matches the size the bar was drawn at.
                        picLevel1_Day.ImageLocation = sTempFile
                        picLevel1_Day.Visible = True
                    End If

                    ' GP of MONTH
                    Dim curGPMonth As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofMonth")) Then
                        curGPMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofMonth")), CDec(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("CurrGPofMonth")), 0)
                    End If

                    Dim curGPDeltaMTD As Decimal = 0
                    ' The month bar pairs the current month figure with the difference as of the
                    ' current day, taken from the DifferenceGPofMonthAsOfDay column.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofMonthAsOfDay")) Then
                        curGPDeltaMTD = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPMonth, icoGreen, "Difference GP", curGPDeltaMTD, icoRed, colFrame, intWidth, picLevel1_Month.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel1_Month.Left = intLeft
                        picLevel1_Month.Width = intWidth
                        picLevel1_Month.ImageLocation = sTempFile
                        picLevel1_Month.Visible = True
                    End If

                End If
            End If

            'Level 2
            picLevel2_Day.Visible = False
            picLevel2_Month.Visible = False
            ' The site level repeats the level 1 steps on the GPSiteLevel table. Its own target
            ' gate means it can be shown even when the company level is skipped.
            If blShowSiteLevel Then
                If mdsKeyIndicatorData.Tables("GPSiteLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("TargetGPofMonth")) > 0 Then

                    ' GP of DAY
                    Dim curGPDay As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofDay")) Then
                        curGPDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofDay")), 0)
                    End If

                    Dim curGPDelta As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofDay")) Then
                        curGPDelta = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPDay, icoGreen, "Difference GP", curGPDelta, icoRed, colFrame, intWidth, picLevel2_Day.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel2_Day.Left = intLeft
                        picLevel2_Day.Width = intWidth
                        picLevel2_Day.ImageLocation = sTempFile
                        picLevel2_Day.Visible = True
                    End If

                    ' GP of MONTH
                    Dim curGPMonth As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofMonth")) Then
                        curGPMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofMonth")), CDec(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("CurrGPofMonth")), 0)
                    End If

                    Dim curGPDeltaMTD As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofMonthAsOfDay")) Then
                        curGPDeltaMTD = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPMonth, icoGreen, "Difference GP", curGPDeltaMTD, icoRed, colFrame, intWidth, picLevel2_Month.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel2_Month.Left = intLeft
                        picLevel2_Month.Width = intWidth
                        picLevel2_Month.ImageLocation = sTempFile
                        picLevel2_Month.Visible = True
                    End If

                End If
            End If

            'Level 4
            picLevel4_Day.Visible = False
            picLevel4_Month.Visible = False
            ' The account management level (level 4) is processed before level 3. Each level's
            ' boxes are independent, so this order does not change what ends up visible.
            If blShowAccountManagementLevel Then
                If mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("TargetGPofMonth")) > 0 Then

                    ' GP of DAY
                    Dim curGPDay As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofDay")) Then
                        curGPDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofDay")), 0)
                    End If

                    Dim curGPDelta As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofDay")) Then
                        curGPDelta = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPDay, icoGreen, "Difference GP", curGPDelta, icoRed, colFrame, intWidth, picLevel4_Day.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel4_Day.Left = intLeft
                        picLevel4_Day.Width = intWidth
                        picLevel4_Day.ImageLocation = sTempFile
                        picLevel4_Day.Visible = True
                    End If

                    ' GP of MONTH
                    Dim curGPMonth As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofMonth")) Then
                        curGPMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofMonth")), CDec(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("CurrGPofMonth")), 0)
                    End If

                    Dim curGPDeltaMTD As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofMonthAsOfDay")) Then
                        curGPDeltaMTD = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPMonth, icoGreen, "Difference GP", curGPDeltaMTD, icoRed, colFrame, intWidth, picLevel4_Month.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel4_Month.Left = intLeft
                        picLevel4_Month.Width = intWidth
                        picLevel4_Month.ImageLocation = sTempFile
                        picLevel4_Month.Visible = True
                    End If

                End If
            End If

            'Level 3
            picLevel3_Day.Visible = False
            picLevel3_Month.Visible = False
            ' The employee level reads GPEmployeeLevel with the same row-0, DBNull-as-zero and
            ' positive-target rules as the other levels.
            If blShowEmployeeLevel Then
                If mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("TargetGPofMonth")) > 0 Then

                    ' GP of DAY
                    Dim curGPDay As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofDay")) Then
                        curGPDay = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofDay")), 0)
                    End If

                    Dim curGPDelta As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofDay")) Then
                        curGPDelta = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofDay")), CDec(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPDay, icoGreen, "Difference GP", curGPDelta, icoRed, colFrame, intWidth, picLevel3_Day.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel3_Day.Left = intLeft
                        picLevel3_Day.Width = intWidth
                        picLevel3_Day.ImageLocation = sTempFile
                        picLevel3_Day.Visible = True
                    End If

                    ' GP of MONTH
                    Dim curGPMonth As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofMonth")) Then
                        curGPMonth = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofMonth")), CDec(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("CurrGPofMonth")), 0)
                    End If

                    Dim curGPDeltaMTD As Decimal = 0
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofMonthAsOfDay")) Then
                        curGPDeltaMTD = IIf(IsNumeric(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), CDec(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0)("DifferenceGPofMonthAsOfDay")), 0)
                    End If

                    sTempFile = ImgObj.DrawBar_SingleLinePercentage_withImgs("Current GP", curGPMonth, icoGreen, "Difference GP", curGPDeltaMTD, icoRed, colFrame, intWidth, picLevel3_Month.Size.Height)
                    If sTempFile.Length > 0 Then
                        picLevel3_Month.Left = intLeft
                        picLevel3_Month.Width = intWidth
                        picLevel3_Month.ImageLocation = sTempFile
                        picLevel3_Month.Visible = True
                    End If

                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub


#End Region

End Class
