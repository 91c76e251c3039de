' Builds and runs a sales dashboard form with two grids, dgvTopFive and dgvOther. On load it
' applies default settings and then stored preferences, prepares both grids, loads and fills
' employee data, and starts two refresh timers. A right-click on either grid opens a modal
' configuration dialog. If mbConfigChanged is set afterwards, this form is replaced by a fresh
' instance that runs the whole load sequence again. Selection highlighting is cleared on both
' grids, and dgvTopFive's Paint handler draws merged header tiles over its first two rows.
Imports Calritro.View.Common

Partial Public Class frmDashboard
    Inherits callarel.frmBase

    ''' <summary>
    ''' Runs the setup steps in a fixed order: configuration, grid layout, data, form title, then
    ''' timers.
    ''' </summary>
    Private Sub frmDashboard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' DayOfWeek numbers Sunday as 0 and Saturday as 6. The next line moves Sunday to 7, so
            ' the week runs Monday=1 to Sunday=7 (a Sunday gives 0 and becomes 7; a Wednesday
            ' stays 3).
            miCurrentDay = Date.Now.DayOfWeek

            If miCurrentDay = DayOfWeek.Sunday Then miCurrentDay = 7

            'set default configuration, read from the registry, override default configuration with user preferences
            SetDefaultConfiguration()
            ' Defaults are set first and registry values are read on top of them. In the reverse
            ' order the defaults would overwrite the stored preferences.
            GetConfigurationFromRegistry()

            'fix the column headers
            SetGridCaptions()

            'Set grid column properties
            SetGridColumns()

            'add rows to grid and tile grid
            AddRowsToGrids()

            'initialize grid
            InitializeGrid()

            'load employee performance and images
            LoadLookups()
            ' Lookups and images are loaded before performance data, and all three come after
            ' AddRowsToGrids and InitializeGrid, so the grids already have their rows when they
            ' are filled.
            LoadEmployeeImages()
            LoadEmployeePerformance()

            ' Fills the grids from the data loaded just above, so it must stay after the three
            ' Load calls.
            PopulateEmployeePerformance()

            'Set the form title
            SetFormTitle()

            'set the timer interval based on refresh time
            tmAll.Interval = miRefreshAll * 1000 * 60
            ' Timer intervals are in milliseconds, so miRefreshAll is in minutes and
            ' miRefreshDetails in seconds. For example, 5 gives 300000 ms for tmAll and 30 gives
            ' 30000 ms for tmOtherOnly. A Windows Forms Timer rejects an interval below 1 with an
            ' exception, which the Catch reports.
            tmOtherOnly.Interval = miRefreshDetails * 1000

            'enable the timers
            tmAll.Enabled = True
            ' The timers are switched on only after every earlier step has succeeded. If any step
            ' throws, control jumps to the Catch before these lines run.
            tmOtherOnly.Enabled = True

        Catch ex As Exception
            ' An exception at any step shows one critical message and stops the rest of the
            ' sequence. The form stays open with whatever had been set up.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both grids. Only a right button press opens the configuration dialog; other
    ''' buttons return at once. Any exception here is caught and dropped without a message.
    ''' </summary>
    Private Sub dgvTopFive_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTopFive.CellMouseDown, dgvOther.CellMouseDown
        Try
            If e.Button <> MouseButtons.Right Then Exit Sub
            ' The dialog is shown modally with this form as its SalestarOwner, so mbConfigChanged
            ' is read only after the dialog has closed and been disposed.
            Dim moFrmDashboardConfig As New frmDashboardConfig
            moFrmDashboardConfig.SalestarOwner = Me
            moFrmDashboardConfig.StartPosition = FormStartPosition.CenterScreen
            moFrmDashboardConfig.ShowDialog()
            moFrmDashboardConfig.Dispose()

            If mbConfigChanged = True Then
                mCommon.MsgBox("Screen will be loaded with new configuration.", MsgBoxStyle.Information, "salestar connect")

                ' The new dashboard takes this form's own SalestarOwner rather than this form. It
                ' is shown before this one closes, and its Load runs the full sequence again with
                ' the new configuration.
                Dim moFrmDashboard As New frmDashboard
                moFrmDashboard.SalestarOwner = Me.SalestarOwner
                moFrmDashboard.Show()
                Me.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fires for either grid and clears the selection on both, so neither grid shows a highlighted
    ''' cell.
    ''' </summary>
    Private Sub dgvTopFive_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTopFive.CurrentCellChanged, dgvOther.CurrentCellChanged
        Try
            dgvTopFive.ClearSelection()
            dgvOther.ClearSelection()

        Catch ex As Exception
            'Ignore. This command is fired even when the screen is loaded for the first time.

        End Try
    End Sub

    ''' <summary>
    ''' DataGridView raises Paint after drawing its own cells, so these tiles are drawn over the
    ''' header cells of rows 0 and 1. The grid must have at least two rows, because Rows(1) is read
    ''' directly.
    ''' </summary>
    Private Sub dgvTopFive_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvTopFive.Paint
        Try

            Dim loRect As New Rectangle
            Dim loStringFormat As New StringFormat 'create an object of StringFormat this will be used for text alignment
            loStringFormat.Alignment = StringAlignment.Center
            loStringFormat.LineAlignment = StringAlignment.Center
            loStringFormat.Trimming = StringTrimming.EllipsisCharacter

            'get the tiles background color
            Dim loSolidBrushBorder As New SolidBrush(ctHeaderBackGround)
            ' The Decimal offsets go into Rectangle's Integer properties through implicit
            ' conversion, which rounds to the nearest even number. Widths of 80 and 80 give 160 -
            ' 0.4 = 159.6, which is stored as 160.
            Dim ldDecBorder As Decimal = 0.2D
            Dim ldDec2Borders As Decimal = 0.3D
            Dim loSolidBrushText As New SolidBrush(cFontColorHeader)

            'paint number tile
            loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tNo").Index, True).X
            loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
            ' The number tile spans rows 0 and 1. For two 30-pixel rows the height is 30 + 30 -
            ' 0.6 = 59.4, stored as 59.
            loRect.Height = dgvTopFive.Rows(0).Cells("tNo").Size.Height + dgvTopFive.Rows(1).Cells("tNo").Size.Height - (ldDec2Borders * 2)
            loRect.Width = dgvTopFive.Rows(0).Cells("tNo").Size.Width - ldDecBorder
            e.Graphics.FillRectangle(loSolidBrushBorder, loRect)

            'paint image tile
            loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tImage").Index, True).X
            loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
            loRect.Height = dgvTopFive.Rows(0).Cells("tImage").Size.Height + dgvTopFive.Rows(1).Cells("tImage").Size.Height - (ldDec2Borders * 2)
            loRect.Width = dgvTopFive.Rows(0).Cells("tImage").Size.Width - ldDecBorder
            e.Graphics.FillRectangle(loSolidBrushBorder, loRect)

            'paint employee name tile
            loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tEmployee").Index, True).X
            loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
            loRect.Height = dgvTopFive.Rows(0).Cells("tEmployee").Size.Height + dgvTopFive.Rows(1).Cells("tEmployee").Size.Height - (ldDec2Borders * 2)
            loRect.Width = dgvTopFive.Rows(0).Cells("tEmployee").Size.Width - ldDecBorder
            e.Graphics.FillRectangle(loSolidBrushBorder, loRect)

            ' When mbShowGP is True, each day tile covers that day's GP and Con columns side by
            ' side, and the width subtracts one border per column. Day tiles cover row 0 only, so
            ' row 1 under each day is left as the grid drew it.
            If mbShowGP = True Then

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tMondayGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tMondayGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tMondayGP").Size.Width + dgvTopFive.Rows(0).Cells("tMondayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                ' In this branch the day names go through TranslateText. In the Else branch only
                ' "Month Total" is translated.
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Monday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tTuesdayGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tTuesdayGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tTuesdayGP").Size.Width + dgvTopFive.Rows(0).Cells("tTuesdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Tuesday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tWednesdayGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tWednesdayGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tWednesdayGP").Size.Width + dgvTopFive.Rows(0).Cells("tWednesdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Wednesday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tThursdayGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tThursdayGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tThursdayGP").Size.Width + dgvTopFive.Rows(0).Cells("tThursdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Thursday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tFridayGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tFridayGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tFridayGP").Size.Width + dgvTopFive.Rows(0).Cells("tFridayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Friday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                ' Weekend tiles are drawn only when the weekend columns are configured to show.
                ' Otherwise the Saturday and Sunday lookups would give empty rectangles at X = 0.
                If mbShowWeekEnd = True Then
                    loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tSaturdayGP").Index, True).X
                    loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                    loRect.Height = dgvTopFive.Rows(0).Cells("tSaturdayGP").Size.Height
                    loRect.Width = dgvTopFive.Rows(0).Cells("tSaturdayGP").Size.Width + dgvTopFive.Rows(0).Cells("tSaturdayCon").Size.Width - (ldDecBorder * 2)
                    e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                    e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Saturday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                    loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tSundayGP").Index, True).X
                    loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                    loRect.Height = dgvTopFive.Rows(0).Cells("tSundayGP").Size.Height
                    loRect.Width = dgvTopFive.Rows(0).Cells("tSundayGP").Size.Width + dgvTopFive.Rows(0).Cells("tSundayCon").Size.Width - (ldDecBorder * 2)
                    e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                    e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Sunday", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)
                End If

                ' The total tile spans tTotalGP and tTotalCon in the same way as the day tiles.
                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tTotalGP").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tTotalGP").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tTotalGP").Size.Width + dgvTopFive.Rows(0).Cells("tTotalCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Month Total", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)

            Else
                ' Without GP columns, each day tile covers just its own Con column. The doubled
                ' border is still subtracted from a single width.
                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tMondayCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tMondayCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tMondayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                ' Day names in this branch are drawn as fixed English text.
                e.Graphics.DrawString("Monday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tTuesdayCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tTuesdayCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tTuesdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString("Tuesday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tWednesdayCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tWednesdayCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tWednesdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString("Wednesday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tThursdayCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tThursdayCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tThursdayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString("Thursday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tFridayCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tFridayCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tFridayCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString("Friday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                ' The same weekend rule as in the GP branch, applied to the Con columns only.
                If mbShowWeekEnd = True Then
                    loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tSaturdayCon").Index, True).X
                    loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                    loRect.Height = dgvTopFive.Rows(0).Cells("tSaturdayCon").Size.Height
                    loRect.Width = dgvTopFive.Rows(0).Cells("tSaturdayCon").Size.Width - (ldDecBorder * 2)
                    e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                    e.Graphics.DrawString("Saturday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)

                    loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tSundayCon").Index, True).X
                    loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                    loRect.Height = dgvTopFive.Rows(0).Cells("tSundayCon").Size.Height
                    loRect.Width = dgvTopFive.Rows(0).Cells("tSundayCon").Size.Width - (ldDecBorder * 2)
                    e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                    e.Graphics.DrawString("Sunday", FontTopHeader, loSolidBrushText, loRect, loStringFormat)
                End If

                ' The total tile covers tTotalCon alone and uses the same width trim as the day
                ' tiles above.
                loRect.X = dgvTopFive.GetColumnDisplayRectangle(dgvTopFive.Columns("tTotalCon").Index, True).X
                loRect.Y = dgvTopFive.GetRowDisplayRectangle(0, True).Y
                loRect.Height = dgvTopFive.Rows(0).Cells("tTotalCon").Size.Height
                loRect.Width = dgvTopFive.Rows(0).Cells("tTotalCon").Size.Width - (ldDecBorder * 2)
                e.Graphics.FillRectangle(loSolidBrushBorder, loRect)
                e.Graphics.DrawString(Calritro.View.Common.mCommon.TranslateText("Month Total", ""), FontTopHeader, loSolidBrushText, loRect, loStringFormat)
            End If

            loRect = Nothing
            ' The brushes and the StringFormat are created on every paint and released here, after
            ' the last tile is drawn.
            loSolidBrushBorder.Dispose()
            loSolidBrushText.Dispose()
            loStringFormat.Dispose()

        Catch ex As Exception
            ' A failure while painting, such as a missing column name or fewer than two rows,
            ' shows a critical message. Because Paint runs on every redraw, the message can appear
            ' more than once.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

End Class
