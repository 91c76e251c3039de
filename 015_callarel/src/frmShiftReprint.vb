' Option Compare Text makes the string comparisons in this file ignore case. The form searches
' shifts by start-date range, close-date range and site through Common.oWS.ShiftReprintSelect,
' then lists the returned shift rows in dgvResult with a checkbox column. The user ticks rows and
' reprints either opening or closing shift slips. ShiftSearch fills mdsResult. Both reprint
' handlers read mdsResult, so a search has to run before either reprint button gives results.
' IsPrinterSetup runs before any printing and can open the system settings dialog when no printer
' is configured.
Option Compare Text

Imports System.Windows.Forms
Imports Calritro.View.Common

Public Class frmShiftReprint
    Inherits callarel.frmBase

    ''' <summary>
    ''' Holds the last search result. Table 0 holds the shift rows, plus the bSelect column added by
    ''' ShiftSearch. Table 1 holds the detail rows that the close reprint looks up by ShiftID. Each
    ''' search replaces it.
    ''' </summary>
    Dim mdsResult As DataSet
    ''' <summary>
    ''' Holds the rows picked by the most recent reprint click. Each reprint handler overwrites it
    ''' before use.
    ''' </summary>
    Dim drsSelected As DataRow()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Sets the filters back to the same defaults that Load applies. It does not clear the grid or
    ''' run a search.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ' Sets the start range to yesterday through today. For example, if today is day D, the
            ' range is D-1 to D.
            dtpShiftStartedFrom.Value = DateAdd(DateInterval.Day, -1, Date.Today)
            dtpShiftStartedTo.Value = Date.Today
            dtpShiftClosedFrom.Value = Date.Today
            dtpShiftClosedTo.Value = Date.Today
            ' Unchecked close pickers make ShiftSearch send a fixed early date and a False flag
            ' for the close range.
            dtpShiftClosedFrom.Checked = False
            dtpShiftClosedTo.Checked = False
            cboSendingSite.SelectedValue = 0

            Dim ctl As Control
            ' Only visits the direct children of pnlSimple. A TextBox inside a nested container
            ' there is not cleared.
            For Each ctl In pnlSimple.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ""
                End If
            Next
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ShiftSearch()
    End Sub
    Public Sub New(ByVal DespatchType As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Reads the four pickers, calls the web service, adds the selection column if it is missing,
    ''' then binds and sorts the grid. The Finally block restores the button, the cursor and the
    ''' count whether or not the call failed.
    ''' </summary>
    Private Sub ShiftSearch()
        Try

            Dim bIssueDateChecked As Boolean
            Dim bModifiedDateChecked As Boolean
            Dim dteShiftStartedFrom As Date
            Dim dteShiftStartedTo As Date
            Dim dteShiftClosedFrom As Date
            Dim dteShiftClosedTo As Date

            ' Disabling the button stops a second search from starting while this one is busy. The
            ' Finally block enables it again.
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""

            If dtpShiftStartedFrom.Checked Then
                ' Date drops the time part, so the service receives whole days rather than the
                ' time the picker happened to hold.
                dteShiftStartedFrom = dtpShiftStartedFrom.Value.Date
                bIssueDateChecked = True
            Else
                ' An unchecked picker sends a fixed date from the code together with a False flag,
                ' never the picker's own value.
                dteShiftStartedFrom = New Date(1800, 1, 1)
                bIssueDateChecked = False
            End If

            ' This runs after the From block, so the flag passed to the service ends up matching
            ' this picker's Checked state.
            If dtpShiftStartedTo.Checked Then
                dteShiftStartedTo = dtpShiftStartedTo.Value.Date
                bIssueDateChecked = True
            Else
                dteShiftStartedTo = New Date(1800, 1, 1)
                bIssueDateChecked = False
            End If


            If dtpShiftClosedFrom.Checked Then
                dteShiftClosedFrom = dtpShiftClosedFrom.Value.Date
                bModifiedDateChecked = True
            Else
                dteShiftClosedFrom = New Date(1800, 1, 1)
                bModifiedDateChecked = False
            End If

            If dtpShiftClosedTo.Checked Then
                dteShiftClosedTo = dtpShiftClosedTo.Value.Date
                bModifiedDateChecked = True
            Else
                dteShiftClosedTo = New Date(1800, 1, 1)
                bModifiedDateChecked = False
            End If

            'this searches for shifts with date and/or time filters.
            mdsResult = Common.oWS.ShiftReprintSelect(dteShiftStartedFrom, dteShiftStartedTo, dteShiftClosedFrom, dteShiftClosedTo, CInt(cboSendingSite.SelectedValue), _
                                  bIssueDateChecked, bModifiedDateChecked, cSession.DealerCode)

            '// used by functions to add a bCheck column to the data source
            If mdsResult.Tables(0).Columns("bSelect") Is Nothing Then
                ' AllowDBNull False plus a default that converts to False gives every row a value.
                ' The reprint handlers then filter on bSelect = 1 to find the ticked rows.
                Dim dcCheck As DataColumn = New DataColumn("bSelect", GetType(Boolean))
                dcCheck.AllowDBNull = False
                dcCheck.DefaultValue = 0
                mdsResult.Tables(0).Columns.Add(dcCheck)
            End If

            ' Only the columns added in GridDrawResults appear, because GridInitialize turned off
            ' automatic column generation.
            dgvResult.DataSource = mdsResult.Tables(0).DefaultView
            dgvResult.Sort(dgvResult.Columns("ShiftStartedTime"), System.ComponentModel.ListSortDirection.Ascending)
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            ' Because this is in Finally, the label still updates after an error and then shows
            ' how many rows the grid already held. User-added rows are off, so the count is data
            ' rows only.
            lblCount.Text = "[" & dgvResult.Rows.Count & "] " & TranslateText("record(s) found.", "")
            btnSearch.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears all rows and columns before styling. It must run before GridDrawResults, or the
    ''' columns that GridDrawResults adds would be wiped.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        Try
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            GridStyling(dgv)
            ' With this off, no empty new row appears at the bottom, so Rows.Count equals the
            ' number of bound shifts.
            dgv.AllowUserToAddRows = False 'auto add an empty row at the bottom of grid
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = True 'can resize columns within the grid
            dgv.AllowUserToResizeRows = True 'can resize rows within the grid
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells 'auto resize rows
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgv.RowHeadersWidth = 22 'chage width of row header.
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Only one row can be highlighted at a time, so picking several shifts for a reprint
            ' is done through the bSelect checkboxes instead.
            dgv.MultiSelect = False
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True 'allow wrapping of content in cell
            ' Keeps the grid limited to the columns added in code, even though the result tables
            ' carry more fields.
            dgv.AutoGenerateColumns = False
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub GridDrawResults()
        Try
            'getting the data from the datasource will auto add the columns. 
            'setting the data source has a incremental effect on the efficiency of the 
            'component, so dont add columns in the designer. add them here or in their own functions
            'add them in display order.
            dgvResult.ReadOnly = False
            ' The first column targets the bSelect field that ShiftSearch adds to table 0.
            dgvResult.Columns.Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvResult.Columns.Add(AddDataGridViewColumn("ShiftID", "ShiftID", 80, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvResult.Columns.Add(AddDataGridViewColumn("ShiftStartedTime", "ShiftStartedTime", 80, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvResult.Columns.Add(AddDataGridViewColumn("Site", "Site", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvResult.Columns.Add(AddDataGridViewColumn("Workstation", "Workstation", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvResult.Columns.Add(AddDataGridViewColumn("Details", "Details", 500, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub dgResult_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgResult.Navigate

    End Sub

    ''' <summary>
    ''' Sets up the grid, loads the sites and applies the default dates. It does not search, so the
    ''' grid stays empty until Search is pressed.
    ''' </summary>
    Private Sub frmDespatchSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Text = TranslateText("shift search", "")
            GridInitialize(dgvResult)

            GridDrawResults()
            LoadSites(cboSendingSite, True)
            dtpShiftStartedFrom.Value = DateAdd(DateInterval.Day, -1, Date.Today)
            dtpShiftStartedTo.Value = Date.Today
            dtpShiftClosedFrom.Value = Date.Today
            dtpShiftClosedTo.Value = Date.Today
            dtpShiftClosedFrom.Checked = False
            dtpShiftClosedTo.Checked = False
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the site box or either close-date picker runs a search. The start-date
    ''' pickers are not wired to this handler.
    ''' </summary>
    Private Sub txtDespatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSendingSite.KeyDown, dtpShiftClosedFrom.KeyDown, dtpShiftClosedTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub


    Private Sub pnlAction_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlAction.Paint

    End Sub

    ''' <summary>
    ''' For each ticked shift, open or closed, builds a dataset holding that shift's row and a
    ''' one-row tblLastShift, then sends it to PrintCashDrawerShiftOpen.
    ''' </summary>
    Private Sub btnShiftOpenReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiftOpenReprint.Click
        Try
            drsSelected = mdsResult.Tables(0).Select("bSelect = 1")

            If drsSelected.Length <= 0 Then
                MsgBox(TranslateText("Please select at least one opened shift.", ""), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Sub
            End If

            ' Stops here if IsPrinterSetup finds no usable printer and the user does not configure
            ' one.
            If IsPrinterSetup() = False Then
                Exit Sub
            End If

            Dim dsResults As DataSet
            Dim lospName As String
            Dim lworkstationName As String
            Dim dtLastShift As DataTable
            Dim drLastShift As DataRow

            If Not mdsResult Is Nothing Then
                If mdsResult.Tables(0).Rows.Count > 0 Then
                    '1. initialise our datatable
                    dtLastShift = New DataTable("tblLastShift")
                    dtLastShift.Columns.Add(New DataColumn("LastShiftClosedTime"))
                    dtLastShift.Columns.Add(New DataColumn("ShiftCloseEmployeeFullName"))
                    dtLastShift.Columns.Add(New DataColumn("LastClosingBalance"))

                    For Each drRow As DataRow In drsSelected
                        dtLastShift.Clear()
                        drLastShift = dtLastShift.NewRow

                        ' A missing close time becomes the current time, a missing name becomes an
                        ' empty string, and a missing balance becomes 0.
                        drLastShift("LastShiftClosedTime") = IIf(IsDBNull(drRow("LastShiftClosedTime")) = True, Date.Now, drRow("LastShiftClosedTime"))
                        drLastShift("ShiftCloseEmployeeFullName") = IIf(IsDBNull(drRow("ShiftCloseEmployeeFullName")) = True, "", drRow("ShiftCloseEmployeeFullName"))
                        drLastShift("LastClosingBalance") = IIf(IsDBNull(drRow("LastClosingBalance")) = True, 0, drRow("LastClosingBalance"))

                        dtLastShift.Rows.Add(drLastShift)

                        'Print shift summary
                        lospName = IIf(IsDBNull(drRow("EmployeeFullName")) = True, "", drRow("EmployeeFullName"))
                        lworkstationName = IIf(IsDBNull(drRow("Workstation")) = True, "", drRow("Workstation"))

                        dsResults = New DataSet()
                        ' The filter is built by concatenation. ShiftID 42, for example, gives
                        ' "ShiftID =42". Merging the selected rows copies that single shift into
                        ' the new dataset.
                        dsResults.Merge(mdsResult.Tables(0).Select("ShiftID =" & drRow("ShiftID")))
                        ' dsResults is rebuilt on every pass, so each print call sees one shift
                        ' and its last-shift row only.
                        dsResults.Merge(dtLastShift)

                        PrintCashDrawerShiftOpen(lospName, lworkstationName, True, -1, dsResults, Nothing, True)
                    Next

                End If
            End If

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only rows that are both ticked and have IsClosed = 1 are printed. Ticked open shifts are
    ''' skipped without a message.
    ''' </summary>
    Private Sub btnShiftCloseReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiftCloseReprint.Click
        Try
            drsSelected = mdsResult.Tables(0).Select("bSelect = 1 and IsClosed=1")

            If drsSelected.Length <= 0 Then
                MsgBox("Please select at least one closed shift.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Sub
            End If

            If IsPrinterSetup() = False Then
                Exit Sub
            End If

            Dim dsResults As DataSet
            Dim dt As DataTable

            If Not mdsResult Is Nothing Then
                If mdsResult.Tables(0).Rows.Count > 0 Then
                    For Each drRow As DataRow In drsSelected
                        ' A fresh table for each shift, so one shift's detail rows never carry
                        ' over into the next print.
                        dt = New DataTable("tblShiftDetail")

                        dsResults = New DataSet()
                        dsResults.Merge(mdsResult.Tables(0).Select("ShiftID =" & drRow("ShiftID")))

                        ' CopyToDataTable throws when the Select finds no rows, so a closed shift
                        ' with no detail rows is printed without them.
                        Dim drsDetail As DataRow() = mdsResult.Tables(1).Select("ShiftID =" & drRow("ShiftID"))
                        If drsDetail.Length > 0 Then
                            dt.Merge(drsDetail.CopyToDataTable)
                        End If
                        ' dt is merged on every pass, but it holds rows only when detail rows were
                        ' found for this ShiftID.
                        dsResults.Merge(dt)

                        PrintCashDrawerShiftEnd(True, -1, dsResults, Nothing, False)
                    Next
                End If
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when the active print mode has a device set. Non-direct printing needs
    ''' ReceiptPrinter, and direct printing needs ComPort. Otherwise it offers the settings dialog
    ''' and checks again, returning False if the user declines or leaves the setting blank.
    ''' </summary>
    Private Function IsPrinterSetup() As Boolean
        If cSession.bIsDirectPrinting = False Then
            ' A value that is Nothing or only whitespace counts as not set.
            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim() = "" Then
                If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Dim lSystemSettings As frmSystem = New frmSystem()
                    lSystemSettings.CalritroOwner = Me
                    lSystemSettings.StartPosition = Windows.Forms.FormStartPosition.CenterParent
                    ' ShowDialog blocks until the settings form closes, so the check that follows
                    ' sees whatever cSession holds afterwards.
                    lSystemSettings.ShowDialog()

                    If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Else
            If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim() = "" Then
                If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Dim lSystemSettings As frmSystem = New frmSystem()
                    lSystemSettings.CalritroOwner = Me
                    lSystemSettings.StartPosition = Windows.Forms.FormStartPosition.CenterParent
                    lSystemSettings.ShowDialog()

                    ' The mode is checked again because the settings dialog can switch between
                    ' direct and non-direct printing. The device required then follows the new
                    ' mode.
                    If Not cSession.bIsDirectPrinting Then
                        If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                            Return False
                        End If
                    ElseIf cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim() = "" Then
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Closes the form. The search result held in mdsResult is not kept anywhere else.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
