' Loads a blind stock take from a web service into form-level data tables and pushes its header,
' departments and detail grid into the controls, and copies edited header and department choices
' back into those same tables for saving. DisplayBlindStickTake reads the tables, while
' SetBlindStockTake and SetDepartmentTable write them back, so all three share dtStockTake and
' dtStockTakeDepartment. Load reads a permission, a system setting and cached product tables,
' loads lookups, then displays a stock take when the form is opened with a task or from the search
' form with a positive ID. Closing offers SaveChanges when a new stock take was started or detail
' or item rows have pending changes. Option Compare Text makes the string comparisons here, such
' as the "MINUS" tag check and InStr, ignore case.
Option Compare Text

Imports System.Drawing.Printing
Imports BarTender
Imports Calritro.View.Common

Partial Public Class frmBlindStockTake
    Inherits frmBase

#Region "Locals"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Builds all five tables fresh, then takes each one the dataset actually contains, so a
    ''' missing table leaves an empty table rather than a previous stock take's data or Nothing.
    ''' With bList False, the dataset already held in dsBlindStockTake is reused without calling the
    ''' service. The parameter shadows the form field of the same name, so the assignment from
    ''' StockTakeID below changes only this local copy.
    ''' </summary>
    Private Sub DisplayBlindStickTake(ByVal iBlindStockTakeID As Integer, ByVal bList As Boolean, Optional ByVal bCompleted As Boolean = False)
        dtDetailDisplay = New DataTable
        dtStockTake = New DataTable
        dtStockTakeDepartment = New DataTable
        dtStockTakeDetail = New DataTable
        dtStockTakeItem = New DataTable

        If bList Then
            dsBlindStockTake = New DataSet
            ' The empty DataSet created above is replaced at once by the service result for this
            ' ID and dealer.
            dsBlindStockTake = oWS.StockTakeListForBindStockTake(iBlindStockTakeID, cSession.DealerCode)
        End If

        If Not dsBlindStockTake Is Nothing Then
            If Not dsBlindStockTake.Tables("tblStockTake") Is Nothing Then dtStockTake = dsBlindStockTake.Tables("tblStockTake")
            If Not dsBlindStockTake.Tables("tblStockTakeDepartment") Is Nothing Then dtStockTakeDepartment = dsBlindStockTake.Tables("tblStockTakeDepartment")
            If Not dsBlindStockTake.Tables("tblStockTakeDetail") Is Nothing Then dtStockTakeDetail = dsBlindStockTake.Tables("tblStockTakeDetail")
            If Not dsBlindStockTake.Tables("tblStockTakeItem") Is Nothing Then dtStockTakeItem = dsBlindStockTake.Tables("tblStockTakeItem")
            If Not dsBlindStockTake.Tables("BlindStockTakeDisplayList") Is Nothing Then dtDetailDisplay = dsBlindStockTake.Tables("BlindStockTakeDisplayList")
        End If

        If Not dtStockTake Is Nothing AndAlso dtStockTake.Rows.Count > 0 Then
            ' Each header field falls back to 0, an empty string or False when the column is
            ' DBNull; IIf evaluates both branches, which works here because reading a DBNull
            ' column does not throw.
            iBlindStockTakeID = IIf(IsDBNull(dtStockTake.Rows(0)("StockTakeID")), 0, dtStockTake.Rows(0)("StockTakeID"))
            txtDecription.Text = IIf(IsDBNull(dtStockTake.Rows(0)("Decription")), "", dtStockTake.Rows(0)("Decription"))
            txtNotes.Text = IIf(IsDBNull(dtStockTake.Rows(0)("Note")), "", dtStockTake.Rows(0)("Note"))
            bWithDiscrepancies = IIf(IsDBNull(dtStockTake.Rows(0)("bWithDiscrepancies")), 0, dtStockTake.Rows(0)("bWithDiscrepancies")) 'Added for discrepancy

            If cmbSite.Items.Count > 0 Then
                cmbSite.SelectedValue = IIf(IsDBNull(dtStockTake.Rows(0)("SiteID")), 0, dtStockTake.Rows(0)("SiteID"))
            End If

            ' Location is applied only when both location combos have items; the second combo
            ' copies the first only for a positive ID, so a DBNull location (0) leaves it
            ' unchanged.
            If cmbLocation.Items.Count > 0 AndAlso cmbLocation2.Items.Count > 0 Then
                cmbLocation.SelectedValue = IIf(IsDBNull(dtStockTake.Rows(0)("LocationID")), 0, dtStockTake.Rows(0)("LocationID"))
                If cmbLocation.SelectedValue > 0 Then cmbLocation2.SelectedValue = cmbLocation.SelectedValue
            End If

            TaskID = IIf(IsDBNull(dtStockTake.Rows(0)("TaskID")), 0, dtStockTake.Rows(0)("TaskID"))
            If cboProductCategory.Items.Count > 0 Then
                cboProductCategory.SelectedValue = IIf(IsDBNull(dtStockTake.Rows(0)("ProductCategoryID")), 0, dtStockTake.Rows(0)("ProductCategoryID"))
            End If
            SetStarted = IIf(IsDBNull(dtStockTake.Rows(0)("bStarted")), False, dtStockTake.Rows(0)("bStarted"))
            ' Any status above 1 counts as completed: status 1 or DBNull (read as 0) gives not
            ' completed, status 2 gives completed.
            If IIf(IsDBNull(dtStockTake.Rows(0)("StockTakeStatusID")), 0, dtStockTake.Rows(0)("StockTakeStatusID")) > 1 Then
                SetCompleted = True
            Else
                SetCompleted = False
            End If

            SetStockTakeStatus = IIf(IsDBNull(dtStockTake.Rows(0)("StockTakeStatusID")), 0, dtStockTake.Rows(0)("StockTakeStatusID"))
        Else
            ' No header row and no positive ID means a new stock take, whose default description
            ' is the current date and time, the translated word "by" and the logged-in user's
            ' name.
            If iBlindStockTakeID <= 0 Then

                If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblEmployee") Is Nothing Then
                    Dim aryEmployee() As DataRow = dsLookups.Tables("tblEmployee").Select("EmployeeID=" & cSession.LogedInEmployeeID)
                    If aryEmployee.Length > 0 Then
                        Dim sName As String = IIf(IsDBNull(aryEmployee(0)("UserName")), "", aryEmployee(0)("UserName"))
                        txtDecription.Text = Date.Now.ToString() & " " & mCommon.TranslateText("by", "") & " " & sName
                    End If

                End If
                ' A stock take opened with a task takes its site and departments from the task and
                ' is marked started at once.
                If bWithTask Then
                    cmbSite.SelectedValue = iWithTaskSiteID
                    If Not dtWithTaskDepartments Is Nothing AndAlso dtWithTaskDepartments.Rows.Count > 0 Then
                        For Each dr As DataRow In dtWithTaskDepartments.Rows
                            Dim DepartmentID As Integer = dr("DepartmentID")
                            Dim i As Integer = 0
                            ' The running index i is kept because SetItemChecked needs a position,
                            ' not the item; Exit For stops at the first match, and an item whose
                            ' Field1 is not an integer makes Integer.Parse throw to the caller's
                            ' handler.
                            For Each itm As cListItems In chkListProductDepartments.Items
                                If DepartmentID = Integer.Parse(itm.Field1) Then
                                    chkListProductDepartments.SetItemChecked(i, True)
                                    Exit For
                                End If
                                i += 1
                            Next
                        Next
                    End If
                    SetStarted = True
                End If
            End If

        End If

        ' Saved departments are ticked only when there is no task, since the task's departments
        ' were ticked above; neither branch unticks items already ticked.
        If Not bWithTask Then
            If Not dtStockTakeDepartment Is Nothing AndAlso dtStockTakeDepartment.Rows.Count > 0 Then
                For Each dr As DataRow In dtStockTakeDepartment.Rows
                    Dim DepartmentID As Integer = dr("DepartmentID")
                    Dim i As Integer = 0
                    For Each itm As cListItems In chkListProductDepartments.Items
                        If DepartmentID = Integer.Parse(itm.Field1) Then
                            chkListProductDepartments.SetItemChecked(i, True)
                            Exit For
                        End If
                        i += 1
                    Next
                Next
            End If
        End If

        ' A freshly created table has no columns, so the grid is rebuilt only when the service
        ' returned the display table. Within each product, location and item status group, bHeader
        ' rows with True come first because the sort is descending.
        If Not dtDetailDisplay Is Nothing AndAlso dtDetailDisplay.Columns.Count > 0 Then
            dgvDetails.DataSource = Nothing
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            GridInitialize(bCompleted)
            Dim dv As New DataView(dtDetailDisplay, Nothing, "ProductID ASC, LocationID ASC, ItemStatusID ASC, bHeader Desc", DataViewRowState.CurrentRows)
            dgvDetails.DataSource = dv
            GridDraw()
            SetGridImage()
        End If
        ' The "MINUS" tag marks the department panel as expanded; once started, the editable
        ' checklist is swapped for a text summary of the selected departments.
        If PictureBox1.Tag.ToString = "MINUS" Then
            If bStarted Then
                txtDisplayDepartments.Visible = True
                txtDisplayDepartments.Text = GetSelectedDepartments(True)
                chkListProductDepartments.Visible = False
            Else
                chkListProductDepartments.Visible = True
                txtDisplayDepartments.Visible = False
            End If
        Else
            chkListProductDepartments.Visible = False
            txtDisplayDepartments.Visible = False
        End If
        ' Clearing the flag makes any later redisplay tick saved departments instead of reapplying
        ' the task defaults.
        bWithTask = False
    End Sub
    ''' <summary>
    ''' Copies header controls into dtStockTake: a positive ID updates the existing first row,
    ''' otherwise a new row is appended carrying the current ID. dtStockTake must already exist and,
    ''' for a positive ID, hold a row. Every call stamps the current time and the logged-in
    ''' employee, and TaskID comes from iTaskID.
    ''' </summary>
    Private Sub SetBlindStockTake()
        Dim drStockTake As DataRow
        If iBlindStockTakeID > 0 Then
            drStockTake = dtStockTake.Rows(0)
        Else
            drStockTake = dtStockTake.NewRow
            drStockTake.Item("StockTakeID") = iBlindStockTakeID
            dtStockTake.Rows.Add(drStockTake)
        End If
        drStockTake.Item("StockTakeDate") = Date.Now
        drStockTake.Item("EmployeeID") = cSession.LogedInEmployeeID
        drStockTake.Item("SiteID") = cmbSite.SelectedValue
        ' A combo with no selection stores DBNull rather than Nothing.
        If Not cmbLocation.SelectedValue Is Nothing Then
            drStockTake.Item("LocationID") = cmbLocation.SelectedValue
        Else
            drStockTake.Item("LocationID") = DBNull.Value
        End If
        drStockTake.Item("TaskID") = iTaskID
        drStockTake.Item("bWithDiscrepancies") = False 'Added for discrepancy
        drStockTake.Item("ProductCategoryID") = cboProductCategory.SelectedValue
        drStockTake.Item("Note") = txtNotes.Text.Trim
        drStockTake.Item("Decription") = txtDecription.Text.Trim
        drStockTake.Item("StockTakeStatusID") = SetStockTakeStatus
        drStockTake.Item("bStarted") = SetStarted

        drStockTake.Item("bBlindStockTake") = True

        'Added for discrepancy
        drStockTake.Item("bWithDiscrepancies") = bWithDiscrepancies
    End Sub
    ''' <summary>
    ''' Makes the current department rows match the checked items in two passes. Example: list
    ''' {3,5,7}, checked {5}, table holding {3}: the first pass adds 5 and 7, the second deletes 3
    ''' and 7. Deleting the just-added 7 drops it entirely, while 3 stays as a Deleted row for the
    ''' save. Because CurrentRows skips deleted rows, re-ticking a department removed earlier adds a
    ''' new row.
    ''' </summary>
    Private Sub SetDepartmentTable()
        If Not dtStockTakeDepartment Is Nothing Then
            For Each Dept As cListItems In chkListProductDepartments.Items
                ' Every listed department gets a row here, checked or not; the second pass removes
                ' the unchecked ones.
                Dim DepartmentID As Object = Integer.Parse(Dept.Field1)
                Dim drDepartment() As DataRow = dtStockTakeDepartment.Select("DepartmentID =" & DepartmentID, Nothing, DataViewRowState.CurrentRows)
                If drDepartment.Length = 0 Then
                    Dim newRow As DataRow = dtStockTakeDepartment.NewRow
                    newRow("StockTakeID") = iBlindStockTakeID
                    newRow("DepartmentID") = DepartmentID
                    newRow("UpdatedUserID") = cSession.LogedInEmployeeID
                    dtStockTakeDepartment.Rows.Add(newRow)
                End If
            Next

            'check who should delete
            Dim drDep() As DataRow = dtStockTakeDepartment.Select("", Nothing, DataViewRowState.CurrentRows)
            If drDep.Length > 0 Then
                For Each dr As Data.DataRow In drDep
                    Dim bItemMatched As Boolean = True
                    For Each itm As cListItems In chkListProductDepartments.CheckedItems
                        If Integer.Parse(itm.Field1.Trim()) = dr("DepartmentID") Then
                            bItemMatched = False
                            Exit For
                        End If
                    Next

                    If bItemMatched Then dr.Delete()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Points the form's product, barcode, trackable item, inventory and product class tables at
    ''' the session cache; a table absent from the cache gives Nothing.
    ''' </summary>
    Public Sub GetBaseInfo()
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtInventory = cSession.dsCache.Tables("tblInventory")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmBlindStockTake_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Returning control to the main window re-enables its shift menu items; any other
            ' owner is left alone.
            If TypeOf (Me.CalritroOwner) Is frmMain Then CType(Me.CalritroOwner, frmMain).EnableShiftMenuItems()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmBlindStockTake_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim bEnabledChanges As Boolean = False
            ' Unsaved work means a new stock take that was started, or pending changes in the
            ' detail or item tables, since GetChanges returns Nothing when there are none.
            If Me.iBlindStockTakeID <= 0 AndAlso bStarted Then bEnabledChanges = True
            If Not dtStockTakeDetail Is Nothing AndAlso Not dtStockTakeDetail.GetChanges Is Nothing Then bEnabledChanges = True
            If Not dtStockTakeItem Is Nothing AndAlso Not dtStockTakeItem.GetChanges Is Nothing Then bEnabledChanges = True
            ' Neither answer cancels closing, but an error while saving keeps the form open and is
            ' shown by SaveChanges.
            If bEnabledChanges Then
                If MessageBox.Show("Do you want to save the changes?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Cancel is set before SaveChanges so that both a False return and an
                    ' exception, which goes to the Catch, leave the form open.
                    e.Cancel = True
                    If Not SaveChanges() Then Exit Sub
                    MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = False
                Else
                    e.Cancel = False
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmBlindStockTake_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The MINUS image and tag set the department panel to expanded, which
            ' DisplayBlindStickTake checks by the tag.
            PictureBox1.BringToFront()
            PictureBox1.Image = MINUS
            PictureBox1.Tag = "MINUS"

            Dim dsInvoiceFunction As New DataSet
            dsInvoiceFunction = cSession.EmployeeFunction
            Dim aryFunction() As DataRow = dsInvoiceFunction.Tables(0).Select("FunctionID=1088") 'Calritro Allow To View Discrepancy Details function is in 1088
            ' Only exactly one matching function row grants the permission; zero or duplicate rows
            ' give False.
            bAllowToViewDiscripencyDetails = IIf(aryFunction.Length = 1, True, False)

            lblBinBulk.Visible = False
            cmbBinBulk.Visible = False

            ' System setting 44 supplies bExpandBinBulk; a missing table, a missing row or a
            ' DBNull value gives False.
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                bExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value"))
            Else
                bExpandBinBulk = False
            End If

            GetBaseInfo()
            ' bFormLoaded stays False only while LoadLookups runs and becomes True once the
            ' lookups are filled.
            bFormLoaded = False
            LoadLookups()
            bFormLoaded = True

            ' The main panel stays disabled until a stock take is shown, either for a task or from
            ' the search form.
            flpnlMain.Enabled = False
            If Me.bWithTask Then
                flpnlMain.Enabled = True
                ClaerScreen()
                DisplayBlindStickTake(iBlindStockTakeID, True)
            End If

            btnApply.Enabled = False
            ' The site combo is locked and set to the logged-in site, which replaces any site the
            ' task display selected just above.
            cmbSite.Enabled = False
            If Not cmbSite Is Nothing AndAlso cmbSite.Items.Count > 0 Then
                cmbSite.SelectedValue = cSession.LogedInSiteID
            End If
            If TypeOf (CalritroOwner) Is frmBlindStockTakeSearch Then
                If iBlindStockTakeID > 0 Then
                    ' Task state is cleared before displaying, so the saved departments are ticked
                    ' rather than a task's.
                    Me.SetWithTask = False
                    Me.SetWithTaskSiteID = 0
                    Me.TaskID = 0

                    flpnlMain.Enabled = True
                    ClaerScreen()
                    DisplayBlindStickTake(iBlindStockTakeID, True)
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Try
            ' Starting requires a selected site, at least one checked department and, when
            ' bin/bulk is enabled, a location other than the first entry.
            If cmbSite.Items.Count <= 0 OrElse cmbSite.SelectedValue = 0 Then
                mCommon.MsgBox("Please select a site.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If (chkListProductDepartments.Items.Count <= 0 OrElse chkListProductDepartments.CheckedItems.Count <= 0) Then
                mCommon.MsgBox("Please select atleast one product department.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If bExpandBinBulk AndAlso cmbLocation.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a location.", MsgBoxStyle.Information, "calritro connect")
                cmbLocation.Focus()
                Exit Sub
            End If

            ' Marks the stock take started and shows the bin/bulk selector only when the setting
            ' enables it.
            SetStarted = True
            If bExpandBinBulk Then
                lblBinBulk.Visible = True
                cmbBinBulk.Visible = True
            Else
                lblBinBulk.Visible = False
                cmbBinBulk.Visible = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Marks every current detail, item and display row deleted: rows already saved stay as Deleted
    ''' rows for the next save, while unsaved added rows disappear. Header and department selections
    ''' are left unchanged.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            If Not dtStockTakeDetail Is Nothing Then
                Dim drStocktakeDetail() As DataRow = dtStockTakeDetail.Select("", Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drStocktakeDetail.Length - 1
                    Dim dr As DataRow = drStocktakeDetail(i)
                    dr.Delete()
                Next
            End If

            If Not dtStockTakeItem Is Nothing Then
                Dim drStockTakeItem() As DataRow = dtStockTakeItem.Select("", Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drStockTakeItem.Length - 1
                    Dim dr As DataRow = drStockTakeItem(i)
                    dr.Delete()
                Next
            End If

            If Not dtDetailDisplay Is Nothing Then
                Dim drDetatilDisplay() As DataRow = dtDetailDisplay.Select("", Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drDetatilDisplay.Length - 1
                    Dim dr As DataRow = drDetatilDisplay(i)
                    dr.Delete()
                Next
            End If
            txtScanItem.Text = ""
            txtQuantity.Text = ""
            lblTrackableInfo.Text = ""
            lblDispalyScanedProductName.Text = ""


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        Try
            ' Only digits, Backspace and minus are accepted; any other key's character is replaced
            ' so it does not reach the box.
            If InStr("1234567890" & ChrW(Keys.Back) & "-", e.KeyChar) <= 0 Then e.KeyChar = ""

            Dim i As Integer = 0
            ' KeyPress fires before the key is applied, so this checks the text as it was:
            ' anything that is not a whole integer, apart from a lone "-", is cleared. For
            ' example, "1-" fails TryParse and is emptied.
            If txtQuantity.Text.Trim = "" OrElse Int32.TryParse(txtQuantity.Text.Trim, i) = False Then
                If txtQuantity.Text.Trim <> "-" Then txtQuantity.Text = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' The success message follows whenever SaveChanges returns without throwing, and only
            ' an exception shows the error message.
            SaveChanges()
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The cursor is returned to the default after both success and error.
            Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub


#End Region

End Class
