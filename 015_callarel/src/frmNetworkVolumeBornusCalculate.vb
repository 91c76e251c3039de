' Lists service provider and network rows for a chosen year and month from the web service, lets
' the user tick rows, and sends the ticked rows back to calculate volume bonus. Load runs
' FillDefualts, which fills the year and month lists while IsLoad is set, then builds the grid
' columns and binds once. BindSearchResult is shared by the search button and both combo boxes; it
' replaces mNetworks and dvSearchData, which the grid handlers, select-all and calculate button
' all read. Selection counts in lblMsg are recomputed by scanning the Selectnetwork column of
' mNetworks. Option Compare Text makes string tests such as the month-name check ignore case.
Option Compare Text
Public Class frmNetworkVolumeBornusCalculate
    ''' <summary>
    ''' Default view of the fetched table, used as the grid's data source and as the BindingContext
    ''' key for finding the current row.
    ''' </summary>
    Private dvSearchData As New DataView
    ''' <summary>
    ''' Last fetched data set; its first table's Selectnetwork column holds the user's ticks and is
    ''' what the calculate button filters on.
    ''' </summary>
    Dim mNetworks As DataSet
    ''' <summary>
    ''' While True, BindSearchResult returns at once, because setting the combo boxes during loading
    ''' raises their SelectedIndexChanged events.
    ''' </summary>
    Dim IsLoad As Boolean = False
    Private Sub BindSearchResult()
        Try
            If IsLoad = True Then Exit Sub
            ' The list is about to be replaced, so the select-all box is reset; this raises
            ' CheckedChanged, which only changes its caption.
            chkSelect.Checked = False
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            ' The month is sent as SelectedIndex + 1, so index 0 (January) becomes 1 and index 11
            ' (December) becomes 12.
            mNetworks = Calritro.View.Common.Common.oWS.VolumeBonusCaculateNetworkList(cmbYear.Text, cmbMonth.SelectedIndex + 1, Calritro.View.Common.cSession.DealerCode)
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
            dvSearchData = mNetworks.Tables(0).DefaultView
            ' Rows can be edited so the tick column can change, but the grid cannot add or remove
            ' rows.
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            ' A fresh list starts with the label at zero selected, matching the cleared select-all
            ' box.
            lblMsg.Text = mNetworks.Tables(0).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Service Provider and Networks Listed / 0 Selected", "")
            ' With no rows, select-all is unchecked and disabled so it cannot act on an empty
            ' table.
            If Not mNetworks.Tables(0).Rows.Count = 0 Then
                chkSelect.Enabled = True
            Else
                chkSelect.Checked = False
                chkSelect.Enabled = False
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the six columns added below appear; other fields such
            ' as supplierid and networkID stay hidden but remain in the row.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            With dgvResults.Columns
                .Clear()
                ' The click handler tells columns apart by comparing names with "SelectNetWork"
                ' and "DisplayConnectionVolume", so those strings here and there must match.
                .Add(mCommon.AddDataGridViewColumn("Select", "SelectNetWork", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ""))
                .Add(mCommon.AddDataGridViewColumn("Service Provider", "serviceprovider", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Network", "network", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn(" Net Connection volume", "DisplayConnectionVolume", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn(" Connections to be effected", "ActualConnectionCount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                ' Bonus is shown with the session currency symbol and two decimals, e.g. 1234.5
                ' appears as the symbol followed by 1234.50.
                .Add(mCommon.AddDataGridViewColumn(" Expected Bonus", "Bonus", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#.00"))
            End With
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadDateData()
        Try
            ' Years start at 2005 and run to at least 2025; for a current year past 2025, such as
            ' 2030, the loop runs to i = 30 and adds 2030.
            For i As Integer = 5 To Math.Max(25, Year(Now) - 2000)
                cmbYear.Items.Add(2000 + i)
            Next
            cmbYear.SelectedIndex = 0
            ' The default period is the previous month, so in January the year falls back by one.
            If MonthName(Month(Now)) = "January" Then
                cmbYear.Text = Year(Now) - 1
            Else
                cmbYear.Text = Year(Now)
            End If
            Dim months() As String = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
            cmbMonth.Items.Clear()

            For i As Integer = 0 To 11
                cmbMonth.Items.Add(months(i))
            Next
            ' Setting the index and then the text raises SelectedIndexChanged, which IsLoad keeps
            ' from fetching data.
            cmbMonth.SelectedIndex = 0

            If MonthName(Month(Now)) = "January" Then
                cmbMonth.Text = "December"
            Else
                ' Any other month selects the month before it, e.g. in March the text becomes
                ' February.
                cmbMonth.Text = MonthName(Month(Now) - 1)
            End If

        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub FillDefualts()
        Try
            ' Setting IsLoad around LoadDateData keeps the combo events from fetching; clearing it
            ' before BindSearchResult lets the single fetch run with the final year and month.
            IsLoad = True
            LoadDateData()
            chkSelect.Checked = False
            IsLoad = False
            CreateGridColumnStyle()
            BindSearchResult()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmVolumeBonusCalculate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillDefualts()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            BindSearchResult()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Dim networkID As Integer
        Dim supplierID As Integer
        Try
            ' Header clicks report row -1 and have no data row.
            If e.RowIndex = -1 Then Exit Sub
            ' The row is read from the CurrencyManager of dvSearchData rather than from
            ' e.RowIndex; clicking a cell makes its row current, so both point to the same record.
            Dim cMenu As CurrencyManager = Me.BindingContext(dvSearchData)

            ' Val turns a missing or non-numeric ID into 0.
            supplierID = Val(CType(cMenu.Current, DataRowView)("supplierid"))
            networkID = Val(CType(cMenu.Current, DataRowView)("networkID"))

            If dgvResults.Columns(e.ColumnIndex).Name = "DisplayConnectionVolume" Then

                Dim frm As New frmNetworkVolumeBornusCalculateDetails
                frm.CalritroOwner = Me
                frm.NetworkID = networkID
                frm.ServiceProviderID = supplierID
                ' Details are fetched for the whole dealer, year and month; the network and
                ' provider IDs are handed to the details form separately.
                Dim dsDBDetails As DataSet = Calritro.View.Common.Common.oWS.NetworkVolumeBonusCalculateNetworkDetailsList(cmbYear.Text, cmbMonth.SelectedIndex + 1, Calritro.View.Common.cSession.DealerCode)
                frm.Details = dsDBDetails
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
                frm.Dispose()
            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "SelectNetWork" Then
                ' Committing first writes the checkbox's pending value into the row, so the count
                ' below includes the click just made.
                dgvResults.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Dim selectedRows As Integer
                For Each r As DataRow In mNetworks.Tables(0).Rows
                    ' Appending "" turns DBNull into an empty string, which Val reads as 0, so
                    ' only values equal to 1 are counted.
                    If Val(r("Selectnetwork") & "") = 1 Then selectedRows = selectedRows + 1
                Next

                lblMsg.Text = mNetworks.Tables(0).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Service Provider and Networks Listed", "") & " / " & selectedRows & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the caption follows the check state; the rows are changed in the Click handler.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged

        Try
            If chkSelect.Checked = False Then
                chkSelect.Text = "Select All"
            Else
                chkSelect.Text = "Deselect All"
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' By the time Click runs the box has already toggled, so Checked is the new state; every row
    ''' gets 1 or 0, and count equals the row total.
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim count As Integer
            For Each r As DataRow In mNetworks.Tables(0).Rows
                If chkSelect.Checked = False Then
                    r("Selectnetwork") = 0
                Else
                    r("Selectnetwork") = 1
                End If
                count += 1
            Next
            If chkSelect.Checked = True Then
                lblMsg.Text = count & " " & Calritro.View.Common.mCommon.TranslateText("Service Provider and Networks Listed", "") & " / " & count & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
            Else
                ' Unchecking clears every row, so the label shows zero selected.
                lblMsg.Text = count & " " & Calritro.View.Common.mCommon.TranslateText("Service Provider and Networks Listed / 0 Selected", "")
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        Try
            BindSearchResult()
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedIndexChanged
        Try
            BindSearchResult()
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts the ticked rows whenever a cell edit ends, keeping the label in step with edits not
    ''' made by clicking the checkbox.
    ''' </summary>
    Private Sub dgvResults_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellEndEdit
        Try
            Dim selectedRows As Integer
            For Each r As DataRow In mNetworks.Tables(0).Rows
                If Val(r("Selectnetwork") & "") = 1 Then selectedRows = selectedRows + 1
            Next

            lblMsg.Text = mNetworks.Tables(0).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Service Provider and Networks Listed", "") & " / " & selectedRows & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvResults.Rows.Count = 0 Then Exit Sub
            ' The grid's current row keeps its tick in an open edit until that edit ends.
            Me.BindingContext(dvSearchData).EndCurrentEdit()
            ' With no changes since the data was fetched, nothing is sent and no message is shown;
            ' ticking or select-all produces changes.
            If Not mNetworks.GetChanges Is Nothing Then

                ' Only rows whose tick value is 1 go to the calculation.
                Dim drs() As DataRow = mNetworks.Tables(0).Select("Selectnetwork = 1")
                If Not drs.Length = 0 Then
                    Dim dsTmp As New DataSet
                    ' Merge copies the selected rows, with their table schema, into a new data
                    ' set, so the service receives only the ticked rows.
                    dsTmp.Merge(drs)

                    Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
                    workInit.ShowProgress(Calritro.View.Common.mCommon.TranslateText("calculating volume bonus", ""))

                    ' The Finally stops the progress display and restores the cursor even if the
                    ' service call throws; the exception then reaches the outer Catch and the
                    ' success message is skipped.
                    Try
                        ' Unlike the list calls, the year is converted with Val here, and the
                        ' month again uses SelectedIndex + 1.
                        Calritro.View.Common.Common.oWS.VolumeBonusCaculateNetwork(dsTmp, Val(cmbYear.Text), cmbMonth.SelectedIndex + 1, Calritro.View.Common.cSession.DealerCode)
                    Finally
                        workInit.StopProg()
                        Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
                    End Try
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Successfully calculated volume bonus for month :", "") & cmbMonth.Text & "  " & cmbYear.Text, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)


                Else
                    ' Changes exist but every tick is cleared, so the user is asked to pick at
                    ' least one row.
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Please select at least one Service Provider/Network", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
