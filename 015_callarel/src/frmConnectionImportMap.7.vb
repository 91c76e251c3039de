' Event handlers that let the user map each column of a loaded worksheet to a map field id, and
' save or load that mapping as a named connection configuration. The grid's second-to-last row
' holds each column's map field id. Its last row holds a helper cell: an "Edit..." button where
' the id is 7, and a blank text cell otherwise, which is why handlers index Rows.Count - 2 and
' Rows.Count - 1. Three radio buttons choose the mode: dealer and prepay modes pass -1 and -2 in
' place of a network id to oWS, while network mode passes cmbNetwork's selected value. Each list
' load binds table 0 to cmbConfiguration, whose selection pulls table 1's column-to-field rows
' into the grid. The shared bLoad flag marks a reload made while saving, and Option Compare Text
' makes string comparisons here ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConnectionImportMap
    Inherits callarel.frmBase

    Private Sub dgvMapData_AlternatingRowsDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMapData.AlternatingRowsDefaultCellStyleChanged
    End Sub

    ''' <summary>
    ''' Acts only when the click lands in the helper row. It checks the map field id directly above,
    ''' in the same column, and calls Open_Event only for id 7. A missing current row or cell, or a
    ''' grid with fewer than two rows, throws, and the empty Catch swallows it.
    ''' </summary>
    Private Sub dgvMapData_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMapData.CellMouseClick
        Try
            If dgvMapData.CurrentRow.Index <> dgvMapData.Rows.Count - 1 Then
                Exit Sub
            End If
            ' The comparison is late-bound. Nothing compares as 0 and so fails. Non-numeric text
            ' throws an invalid-cast error, which is swallowed.
            If (dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(dgvMapData.CurrentCell.ColumnIndex).Value = 7) Then

                Open_Event()

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Keeps the helper row in step with a map field edit. If the edit was made in the last row, a
    ''' row is added first, so the edited row becomes the map row and the new row becomes the helper
    ''' row. For example, editing row 4 of 5 to 7 adds row 6, and the button goes in row 6 of that
    ''' column.
    ''' </summary>
    Private Sub dgvMapData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMapData.CellValueChanged
        Try

            If dgvMapData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 7 Then
                Dim row As DataGridViewRow = New DataGridViewRow
                Dim btn As DataGridViewButtonCell = New DataGridViewButtonCell
                btn.Value = "Edit..."
                If e.RowIndex = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If

                ' A DataGridView cell can be swapped for one of another type by assigning it into
                ' the row's Cells collection. That is how a text cell becomes an "Edit..." button
                ' here and reverts below.
                dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(e.ColumnIndex) = btn

            Else
                If e.RowIndex = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If

                Dim datcell As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
                datcell.Value = ""
                dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(e.ColumnIndex) = datcell
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handling DataError with an empty body stops the grid from showing its default error dialog
    ''' for bad cell values.
    ''' </summary>
    Private Sub dgvMapData_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same helper-row swap as dgvMapData_CellValueChanged, but keyed on the sending
    ''' ComboBox's text. The text "Event Type" matches in any case. The button is left out while
    ''' network 3 is selected, so the helper cell keeps whatever it held.
    ''' </summary>
    Private Sub ComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If CType(sender, ComboBox).Text = "Event Type" Then
                Dim row As DataGridViewRow = New DataGridViewRow
                Dim btn As DataGridViewButtonCell = New DataGridViewButtonCell
                btn.Value = "Edit..."
                If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If
                ' The cell targeted is the current cell's column in whatever row is last after the
                ' optional add.
                If Not (cmbNetwork.SelectedValue = 3) Then dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = btn
            Else
                If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If
                Dim datcell As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
                datcell.Value = ""
                dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = datcell
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvMapData_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvMapData.EditingControlShowing
    End Sub

    ''' <summary>
    ''' Returns the form to network mode with no dealer, file, grid or worksheet. If radNetwork was
    ''' not already checked, setting Checked runs its CheckedChanged handler before the remaining
    ''' resets.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        radNetwork.Checked = True
        fileDealerId = 0
        fileDealerName = ""
        fileDealerReference = ""
        txtFileName.Text = ""
        dgvMapData.ClearSelection()
        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
        cmbWorkSheet.DataSource = Nothing
        cmbWorkSheet.Enabled = False
        ' Called directly to rebuild the configuration list for the now-selected network, since
        ' the resets above do not do it.
        cmbNetwork_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Any change of worksheet discards the current columns and mapping before ReadExcelFile
    ''' rebuilds the grid from the named sheet.
    ''' </summary>
    Private Sub cmbWorkSheet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWorkSheet.SelectedIndexChanged
        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
        ReadExcelFile(cmbWorkSheet.Text)
    End Sub

    ''' <summary>
    ''' Reloads the configuration list for the current mode. In prepay mode outside a save, it also
    ''' refilters tariffs to the productID 0 rows plus those of the network's default service
    ''' provider.
    ''' </summary>
    Private Sub cmbNetwork_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedIndexChanged
        Try
            If radDealer.Checked Then
                mdsDropDown = oWS.ConnectionConfigurationList(-1, 0, cSession.DealerCode)

            ElseIf rdoprepay.Checked Then
                mdsDropDown = oWS.ConnectionConfigurationList(-2, 0, cSession.DealerCode)
                If Not dSTariff Is Nothing AndAlso dSTariff.Tables.Count > 0 AndAlso bLoad = False Then
                    If Me.cmbNetwork.SelectedValue > 0 Then
                        ' The network id is concatenated into the filter expression. An id with no
                        ' matching row falls through to the -1 provider filter below.
                        Dim dr() As DataRow = dtNetworkSelect.Select("networkID = " & Me.cmbNetwork.SelectedValue)
                        Dim dvTariff As DataView = dSTariff.Tables(0).DefaultView
                        If dr.Length > 0 Then
                            ' Val of the value concatenated with "" turns a DBNull provider into
                            ' 0. For example, DefaultServiceProviderID 12 gives "productID = 0 or
                            ' ServiceProviderID = 12".
                            dvTariff.RowFilter = " productID = 0 or ServiceProviderID = " & Val(dr(0)("DefaultServiceProviderID") & "")
                            Me.cmbTariff.DataSource = dvTariff
                            Me.cmbTariff.SelectedValue = 0
                        Else
                            dvTariff.RowFilter = "productID = 0 or ServiceProviderID = -1"
                            Me.cmbTariff.DataSource = dvTariff
                            Me.cmbTariff.SelectedValue = 0
                        End If
                    End If
                End If
            Else
                mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, 0, cSession.DealerCode)
            End If
            cmbConfiguration.Text = ""
            Dim dtRow As DataRow = mdsDropDown.Tables(0).NewRow 'Blank Row
            dtRow.Item("ConfigurationId") = 0
            dtRow.Item("Name") = ""
            mdsDropDown.Tables(0).Rows.Add(dtRow)  'Adding blank row in datatable

            Me.cmbConfiguration.ValueMember = "ConfigurationId"
            Me.cmbConfiguration.DisplayMember = "Name"
            Dim dv As DataView = mdsDropDown.Tables(0).DefaultView
            ' Sorting by id places the added blank entry, id 0, ahead of any positive ids, so an
            ' empty choice heads the list.
            dv.Sort = "ConfigurationId"
            cmbConfiguration.DataSource = dv
            Me.cmbWorkSheet.Enabled = False
        Catch ex As Exception
            ' During a save the error is rethrown to btnSaveComponent_Click, whose Catch resets
            ' bLoad and reports it once.
            If bLoad Then Throw
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the detail rows of the selected configuration from table 1 and writes them into the
    ''' map row. Each id-7 column also gets an "Edit..." button in the helper row.
    ''' </summary>
    Private Sub cmbConfiguration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbConfiguration.SelectedIndexChanged
        Try
            If radDealer.Checked Then
                mdsDropDown = oWS.ConnectionConfigurationList(-1, cmbConfiguration.SelectedValue, cSession.DealerCode)
            ElseIf rdoprepay.Checked Then
                mdsDropDown = oWS.ConnectionConfigurationList(-2, cmbConfiguration.SelectedValue, cSession.DealerCode)
            Else
                mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, cmbConfiguration.SelectedValue, cSession.DealerCode)
            End If
            ' Captured once, before any rows are added or removed, so rowindex - 2 and rowindex -
            ' 1 keep pointing at the original map and helper rows.
            Dim rowindex As Integer = dgvMapData.Rows.Count
            Dim datacellnew As DataGridViewTextBoxCell
            ' Clears every column's map id and resets every helper cell to plain text, so fields
            ' from a previous configuration do not linger. With no columns this loop is skipped,
            ' and an empty grid causes no error.
            For i As Integer = 0 To dgvMapData.Columns.Count - 1
                datacellnew = New DataGridViewTextBoxCell
                dgvMapData.Rows(rowindex - 2).Cells(i).Value = ""
                dgvMapData.Rows(rowindex - 1).Cells(i) = datacellnew
            Next

            For Each dr As DataRow In mdsDropDown.Tables(1).Rows
                ' Mapping is applied only when the grid has more than three rows. Otherwise the
                ' detail rows are read but ignored.
                If dgvMapData.Rows.Count > 3 Then
                    dgvMapData.Rows(rowindex - 2).Cells(dr("ColumnId")).value = dr("mapfieldID")
                    If dr("mapfieldID") = 7 Then
                        Dim row As DataGridViewRow = New DataGridViewRow
                        Dim btn As DataGridViewButtonCell = New DataGridViewButtonCell
                        btn.Value = "Edit..."
                        ' If the current row is the last one, a row is added before the button is
                        ' placed. The RemoveAt below then drops the extra row, bringing the count
                        ' back to rowindex.
                        If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                            dgvMapData.Rows.Add()
                        End If
                        dgvMapData.Rows(rowindex - 1).Cells(dr("ColumnId")) = btn
                        If dgvMapData.Rows.Count > rowindex Then
                            dgvMapData.Rows.RemoveAt(dgvMapData.Rows.Count - 1)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Saves in two calls because detail rows need the new configuration's id. The header goes
    ''' first, the list is reloaded, and the name is reselected to read the id back. Exiting on an
    ''' empty name returns the Boolean default, False. A completed save returns True and a failed
    ''' one returns False.
    ''' </summary>
    Private Function btnSaveComponent_Click() As Boolean
        Try
            ' Under Option Compare Text this catches only a truly empty name; a blank-looking name
            ' of spaces passes through.
            If cmbConfiguration.Text = "" Then
                MsgBox("Please enter a configuration name to save.", MsgBoxStyle.Information, "calritro connect")
                Exit Function
            End If
            ' Columns are added untyped, so they hold strings; oWS receives the ids as text.
            Dim dsSaving As New DataSet
            dsSaving.Tables.Add("tblConnectionConfiguration")
            dsSaving.Tables(0).Columns.Add("NetworkId")
            dsSaving.Tables(0).Columns.Add("Name")
            dsSaving.Tables.Add("tblConnectionConfigurationDetail")
            dsSaving.Tables(1).Columns.Add("Configurationid")
            dsSaving.Tables(1).Columns.Add("ColumnId")
            dsSaving.Tables(1).Columns.Add("MapFieldId")
            Dim rowitem As DataRow = dsSaving.Tables(0).NewRow
            ' Same network-id choice as the list loads: -1 for dealer, -2 for prepay, otherwise
            ' the selected network.
            If radDealer.Checked Then
                rowitem("NetworkId") = -1
            ElseIf rdoprepay.Checked Then
                rowitem("NetworkId") = -2
            Else
                rowitem("NetworkId") = cmbNetwork.SelectedValue
            End If
            rowitem("Name") = cmbConfiguration.Text
            dsSaving.Tables(0).Rows.Add(rowitem)
            Dim strconfigurename As String = cmbConfiguration.Text
            ' At this point the detail table is still empty, so only the header row is saved.
            oWS.SaveConnectionConfiguration(dsSaving, cSession.DealerCode)
            ' Only map-row cells with a non-empty value become detail rows, one per column index
            ' j. Val reads "7" as 7 and non-numeric text as 0. Configurationid is -1 until the
            ' real id is read back.
            For j As Integer = 0 To dgvMapData.Columns.Count - 1
                If Not IsNothing(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(j).Value) Then
                    If dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(j).Value.ToString <> "" Then
                        Dim dr As DataRow = dsSaving.Tables(1).NewRow
                        dr("Configurationid") = -1
                        dr("ColumnId") = j
                        dr("MapFieldId") = Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(j).Value)
                        dsSaving.Tables(1).Rows.Add(dr)
                    End If
                End If
            Next
            ' bLoad makes the reload skip tariff refiltering and rethrow errors into this
            ' function's Catch.
            bLoad = True
            cmbNetwork_SelectedIndexChanged(Nothing, Nothing)
            bLoad = False
            cmbConfiguration.Text = strconfigurename
            For Each dr As DataRow In dsSaving.Tables(1).Rows
                dr("Configurationid") = cmbConfiguration.SelectedValue
            Next
            oWS.SaveConnectionConfigurationDetail(dsSaving, cSession.DealerCode)
            ' Redisplays the mapping as saved, using the configuration now selected.
            cmbConfiguration_SelectedIndexChanged(Nothing, Nothing)

            Return True

        Catch ex As Exception
            ' An exception from the reload would skip the reset after it, so bLoad is cleared here
            ' as well.
            bLoad = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Any network change, including a DataSource rebind from the radio handlers, discards the
    ''' loaded file name and grid, so the sheet has to be read again.
    ''' </summary>
    Private Sub cmbNetwork_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedValueChanged
        txtFileName.Text = ""
        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
    End Sub

    ''' <summary>
    ''' This runs when radDealer is checked and when it is unchecked. The list load branches on the
    ''' current radio states, but the layout set below is always the dealer layout.
    ''' </summary>
    Private Sub radDealer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDealer.CheckedChanged

        txtDealer.Text = ""
        txtFileName.Text = ""
        cmbConfiguration.Text = ""
        btnHistory.Visible = False
        btnImportLate.Visible = False
        btnConnect.Visible = False
        cmbCommissionIMPOpt.Visible = False
        lblCommIMPOption.Visible = False
        ' If the selection changes, cmbCommissionIMPOpt_SelectedIndexChanged runs and updates
        ' grCommissionOpt's visibility.
        cmbCommissionIMPOpt.SelectedValue = 1
        If radDealer.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-1, 0, cSession.DealerCode)
        ElseIf rdoprepay.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-2, 0, cSession.DealerCode)
            btnHistory.Visible = True
            btnImportLate.Visible = True
            btnConnect.Visible = True
        Else
            mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, 0, cSession.DealerCode)
        End If
        cmbConfiguration.Text = ""
        Dim dtRow As DataRow = mdsDropDown.Tables(0).NewRow 'Blank Row
        dtRow.Item("ConfigurationId") = 0
        dtRow.Item("Name") = ""
        mdsDropDown.Tables(0).Rows.Add(dtRow)  'Adding blank row in datatable

        Me.cmbConfiguration.ValueMember = "ConfigurationId"
        Me.cmbConfiguration.DisplayMember = "Name"
        Dim dv As DataView = mdsDropDown.Tables(0).DefaultView
        dv.Sort = "ConfigurationId"
        cmbConfiguration.DataSource = dv
        Me.cmbWorkSheet.Enabled = False

        lblNetworkDealer.Text = "Dealer:"
        Me.txtDealer.Visible = True
        btnDealerSearch.Visible = True
        cmbNetwork.Visible = False

        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
        lblTariff.Visible = False
        cmbTariff.Visible = False
        Try


            ' The 3/4/5 filter goes on a merged copy, so dtNetworkSelect's own DefaultView, which
            ' rdoprepay_CheckedChanged binds, stays unfiltered. Rebinding cmbNetwork fires its
            ' change handlers, which clear the grid again.
            Dim dtNetworkSelect2 As DataTable = New DataTable
            dtNetworkSelect2.Merge(dtNetworkSelect)
            Dim dvn As DataView = dtNetworkSelect2.DefaultView
            dvn.RowFilter = "NetworkId = 3 or NetworkId = 4 or NetworkId = 5"
            cmbNetwork.DataSource = dvn
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors radDealer_CheckedChanged but sets the network layout: the network combo is shown,
    ''' and the dealer box and search button are hidden.
    ''' </summary>
    Private Sub radNetwork_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radNetwork.CheckedChanged
        txtDealer.Text = ""
        txtFileName.Text = ""
        cmbConfiguration.Text = ""
        btnHistory.Visible = False
        btnImportLate.Visible = False
        btnConnect.Visible = False
        cmbCommissionIMPOpt.Visible = False
        lblCommIMPOption.Visible = False
        cmbCommissionIMPOpt.SelectedValue = 1
        If radDealer.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-1, 0, cSession.DealerCode)
        ElseIf rdoprepay.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-2, 0, cSession.DealerCode)
            btnHistory.Visible = True
            btnImportLate.Visible = True
            btnConnect.Visible = True
        Else
            mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, 0, cSession.DealerCode)
        End If
        cmbConfiguration.Text = ""
        Dim dtRow As DataRow = mdsDropDown.Tables(0).NewRow 'Blank Row
        dtRow.Item("ConfigurationId") = 0
        dtRow.Item("Name") = ""
        mdsDropDown.Tables(0).Rows.Add(dtRow)  'Adding blank row in datatable

        Me.cmbConfiguration.ValueMember = "ConfigurationId"
        Me.cmbConfiguration.DisplayMember = "Name"
        Dim dv As DataView = mdsDropDown.Tables(0).DefaultView
        dv.Sort = "ConfigurationId"
        cmbConfiguration.DataSource = dv
        Me.cmbWorkSheet.Enabled = False

        lblNetworkDealer.Text = "Network:"
        Me.txtDealer.Visible = False
        btnDealerSearch.Visible = False
        cmbNetwork.Visible = True

        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
        lblTariff.Visible = False
        cmbTariff.Visible = False
        Try

            Dim dtNetworkSelect2 As DataTable = New DataTable
            dtNetworkSelect2.Merge(dtNetworkSelect)
            Dim dvn As DataView = dtNetworkSelect2.DefaultView
            dvn.RowFilter = "NetworkId = 3 or NetworkId = 4 or NetworkId = 5"
            cmbNetwork.DataSource = dvn
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the other radio handlers, and also sets btnImpot's caption and shows the tariff
    ''' controls. In prepay mode the caption is "Validate"; in other modes it is "Ok".
    ''' </summary>
    Private Sub rdoprepay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoprepay.CheckedChanged

        txtDealer.Text = ""
        txtFileName.Text = ""
        cmbConfiguration.Text = ""
        btnHistory.Visible = False
        btnImportLate.Visible = False
        btnConnect.Visible = False
        cmbCommissionIMPOpt.Visible = False
        lblCommIMPOption.Visible = False
        cmbCommissionIMPOpt.SelectedValue = 1
        If radDealer.Checked Then
            btnImpot.Text = "Ok"
            mdsDropDown = oWS.ConnectionConfigurationList(-1, 0, cSession.DealerCode)
        ElseIf rdoprepay.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-2, 0, cSession.DealerCode)
            btnHistory.Visible = True
            btnImportLate.Visible = True
            btnConnect.Visible = True
            btnImpot.Text = "Validate"
        Else
            btnImpot.Text = "Ok"
            mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, 0, cSession.DealerCode)
        End If
        cmbConfiguration.Text = ""
        Dim dtRow As DataRow = mdsDropDown.Tables(0).NewRow 'Blank Row
        dtRow.Item("ConfigurationId") = 0
        dtRow.Item("Name") = ""
        mdsDropDown.Tables(0).Rows.Add(dtRow)  'Adding blank row in datatable

        Me.cmbConfiguration.ValueMember = "ConfigurationId"
        Me.cmbConfiguration.DisplayMember = "Name"
        Dim dv As DataView = mdsDropDown.Tables(0).DefaultView
        dv.Sort = "ConfigurationId"
        cmbConfiguration.DataSource = dv
        Me.cmbWorkSheet.Enabled = False

        lblNetworkDealer.Text = "Network:"
        Me.txtDealer.Visible = False
        btnDealerSearch.Visible = False
        cmbNetwork.Visible = True

        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()
        lblTariff.Visible = True
        cmbTariff.Visible = True
        Try

            ' Prepay mode binds the full network list by clearing the shared default view's
            ' filter, unlike the copied 3/4/5 list used by the other modes.
            Dim dv1 As DataView = dtNetworkSelect.DefaultView
            dv1.RowFilter = ""
            Me.cmbNetwork.DataSource = dv1

            ' Applies the same tariff filtering as cmbNetwork_SelectedIndexChanged to the network
            ' that the rebinding selected. If dSTariff has no table, the error is swallowed by the
            ' empty Catch.
            If Me.cmbNetwork.SelectedValue > 0 Then
                Dim dr() As DataRow = dtNetworkSelect.Select("networkID = " & Me.cmbNetwork.SelectedValue)
                Dim dvTariff As DataView = dSTariff.Tables(0).DefaultView
                If dr.Length > 0 Then
                    dvTariff.RowFilter = " productID = 0 or ServiceProviderID = " & Val(dr(0)("DefaultServiceProviderID") & "")
                    Me.cmbTariff.DataSource = dvTariff
                    Me.cmbTariff.SelectedValue = 0
                Else
                    dvTariff.RowFilter = "productID = 0 or ServiceProviderID = -1"
                    Me.cmbTariff.DataSource = dvTariff
                    Me.cmbTariff.SelectedValue = 0
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the dealer search modally with this form as CalritroOwner. After the dialog closes,
    ''' the configuration data for the current mode is fetched into mdsDropDown.
    ''' </summary>
    Private Sub btnDealerSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealerSearch.Click
        txtDealer.Text = ""
        txtFileName.Text = ""
        cmbConfiguration.Text = ""
        Dim ofrm As New frmDealerSearch
        ofrm.CalritroOwner = Me
        ofrm.StartPosition = FormStartPosition.CenterParent
        ofrm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        ofrm.Dispose()
        If radDealer.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-1, 0, cSession.DealerCode)
        ElseIf rdoprepay.Checked Then
            mdsDropDown = oWS.ConnectionConfigurationList(-2, 0, cSession.DealerCode)
        Else
            mdsDropDown = oWS.ConnectionConfigurationList(cmbNetwork.SelectedValue, 0, cSession.DealerCode)
        End If
    End Sub

    ''' <summary>
    ''' Opens the prepay import history for the selected network as a modal dialog and disposes it
    ''' afterwards. Errors are reported in a message box.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            Dim ofrm As New frmPrepayConnectionImportHistory
            ofrm.Network = cmbNetwork.SelectedValue
            ofrm.CalritroOwner = Me
            ofrm.StartPosition = FormStartPosition.CenterScreen
            ofrm.ShowDialog()
            ofrm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' The commission options group is shown only for the staff and Both import options and is
    ''' hidden for every other value. A SelectedValue that cannot be compared raises an error,
    ''' reported in a message box.
    ''' </summary>
    Private Sub cmbCommissionIMPOpt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCommissionIMPOpt.SelectedIndexChanged
        Try
            If cmbCommissionIMPOpt.SelectedValue = CommissionImportOption.staff OrElse cmbCommissionIMPOpt.SelectedValue = CommissionImportOption.Both Then
                Me.grCommissionOpt.Visible = True
            Else
                Me.grCommissionOpt.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
