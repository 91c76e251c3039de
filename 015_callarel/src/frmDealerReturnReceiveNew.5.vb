' Lets the user receive a dealer return into stock by choosing a return to create or open, filling
' grid rows with received quantities and a receiving location, and optionally a bin or bulk area
' inside that location. The New and Open buttons show a search dialog with this form as its owner,
' then load the chosen return through OpenReceive, while Cancel resets the form. Receive All
' copies the header location, bin and bulk choices into every receivable row, and the location
' combo rebinds the bin/bulk list of the selected row. The grid columns are rebuilt by
' CreateGridColumnStyle, and the bin/bulk column exists only when bShowBinBulk is set, which is
' why every "ContainerID" access checks that flag. With Option Compare Text, string comparisons
' with = and Like ignore case.
Option Compare Text

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

#Region "Private Variables"

    'For Dealer Return

#End Region

#Region "Button Click"

    Private Sub btnReceiveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceiveAll.Click

        ' Stays 0 unless a bin or bulk area is picked, so rows receive ContainerID 0 when only a
        ' location is chosen.
        Dim ReceivedLocationID As Integer
        Try
            ' An empty grid has nothing to receive, so the method returns without a message.
            If dgvDealerReturnReceive.RowCount < 1 Then Return

            ' A SelectedValue of 0 means no location has been chosen, and receiving is refused
            ' until one is.
            If cmbLocation.SelectedValue = 0 Then
                mCommon.MsgBox("Please specify a location.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Return
            End If

            Dim dr() As DataRow
            Dim LocationName As String = ""
            Dim BinName As String = ""
            Dim BulkName As String = ""

            ' The filter string is built by joining the text to the selected ID, so an ID of 5
            ' gives "LocationID=5". The name it finds is used only in the confirmation message.
            dr = dsLocation.Tables(0).Select("LocationID=" & cmbLocation.SelectedValue)

            ' Bin and bulk names are looked up only when their tables hold rows. An unmatched ID
            ' leaves the name empty, and the message then shows a blank name.
            If Not (dtBin Is Nothing OrElse dtBin.Rows.Count = 0) Then
                Dim drBin() As DataRow
                drBin = dtBin.Select("ContainerID=" & cmbBinLocation.SelectedValue)
                If drBin.Length <> 0 Then
                    BinName = drBin(0)("Name")
                End If
            End If

            If Not (dtBulk Is Nothing OrElse dtBulk.Rows.Count = 0) Then
                Dim drBulk() As DataRow
                drBulk = dtBulk.Select("ContainerID=" & cmbBulkArea.SelectedValue)
                If drBulk.Length <> 0 Then
                    BulkName = drBulk(0)("Name")
                End If
            End If

            If dr.Length <> 0 Then
                LocationName = dr(0)("Name")
            End If

            If Not bShowBinBulk Then
                mCommon.MsgBox("All items will be receive to " & LocationName & ".", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Else
                ' Bin takes priority over bulk. With bin 12 and bulk 7 both picked,
                ' ReceivedLocationID becomes 12 and the bulk choice is ignored.
                If cmbBinLocation.SelectedValue = 0 AndAlso cmbBulkArea.SelectedValue = 0 Then
                    mCommon.MsgBox("All items will be receive to " & LocationName & ".", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                ElseIf Not cmbBinLocation.SelectedValue = 0 Then
                    ReceivedLocationID = cmbBinLocation.SelectedValue
                    mCommon.MsgBox("All items will be receive to " & BinName & " of " & LocationName & "." _
                           , MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Else
                    ReceivedLocationID = cmbBulkArea.SelectedValue
                    mCommon.MsgBox("All items will be receive to " & BulkName & " of " & LocationName & "." _
                           , MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                End If
            End If

            Dim cell As DataGridViewComboBoxCell
            For Each row As DataGridViewRow In dgvDealerReturnReceive.Rows
                ' Delivery cost rows are skipped, so they keep their own quantity and location.
                If Not CBool(row.Cells("isDeliveryCost").Value) Then
                    ' Receiving "all" means the received quantity is set to the full GRA quantity
                    ' of the row.
                    row.Cells("ReceivedQty").Value = row.Cells("GRAQuantity").Value
                    row.Cells("LocationID").Value = cmbLocation.SelectedValue

                    If bShowBinBulk Then
                        cell = row.Cells("ContainerID")
                        ' The cell's list is cleared and then bound to the containers of the
                        ' chosen location, so the value set below can match an item in the new
                        ' list.
                        cell.DataSource = Nothing
                        cell.DataSource = LoadBinBulkLocations(cmbLocation.SelectedValue)
                        cell.ValueMember = "ContainerID"
                        cell.DisplayMember = "Name"

                        row.Cells("ContainerID").Value = ReceivedLocationID
                    End If
                End If
            Next

            ' Called once, after every row is filled, so it works from the final received
            ' quantities.
            SetReceivedProductQty()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Control state is reset before the data is reinitialised. btnNew also relies on this
            ' to start from a clean form.
            SetControlStatus(FormStatus.Initial)
            InitializeData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click

        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub

#End Region

#Region "Combo Events"

    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged

        Try
            Dim cell As DataGridViewComboBoxCell
            ' The event can fire while the combo is still being bound, before SelectedValue holds
            ' a number. The guard skips those calls.
            If Not IsNothing(cmbLocation.DataSource) AndAlso IsNumeric(cmbLocation.SelectedValue) Then
                BindBinBulkLocations(cmbLocation.SelectedValue)
                If dgvDealerReturnReceive.DataSource Is Nothing = False AndAlso bShowBinBulk Then
                    ' Only the first selected row gets the new bin/bulk list, and other rows keep
                    ' the list they were last given.
                    If dgvDealerReturnReceive.SelectedRows.Count > 0 Then
                        cell = dgvDealerReturnReceive.SelectedRows(0).Cells("ContainerID")
                        cell.DataSource = Nothing
                        cell.DataSource = LoadBinBulkLocations(cmbLocation.SelectedValue)
                        cell.ValueMember = "ContainerID"
                        cell.DisplayMember = "Name"
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Menu Item Events"

    Private Sub btnNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        NavPrevious()
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        NavNext()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this button is checked and when it is unchecked, so the
    ''' images are swapped and the prices converted again on either change.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyBase.CheckedChanged
        Try
            If rdoCurrecyBase.Checked Then
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If

            ConvertToForienCurrency()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

#End Region

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim ReturnSearchForm As frmDealerReturnSearch

            ' The form is cleared first, so a cancelled search leaves an empty form rather than
            ' the earlier return.
            btnCancel_Click(Nothing, Nothing)

            ReturnSearchForm = New frmDealerReturnSearch
            ReturnSearchForm.CalritroOwner = Me

            ' When opened from the manager, the dialog is skipped and the iDealerReturnID already
            ' set is kept. Otherwise the ID is cleared first, so it is nonzero afterwards only if
            ' it was set while the dialog was open.
            If Not bFromManager Then
                iDealerReturnID = 0
                ReturnSearchForm.ShowDialog()
            End If

            ReturnSearchForm.Dispose()

            If iDealerReturnID <> 0 Then
                OpenReceive(Nothing, False, True)
                ' Set after OpenReceive, so a new receipt is always dated now, whatever
                ' OpenReceive loaded.
                dtpReceivedDate.Value = Date.Now
            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            ' Unlike New, OpenReceive is called even when the dialog is closed without choosing
            ' anything.
            If Not bFromManager Then
                Dim SearchForOpenForm As New frmDealerReturnReceiveSearchForOpen
                SearchForOpenForm.CalritroOwner = Me
                SearchForOpenForm.ShowDialog()
                SearchForOpenForm.Dispose()
            End If

            OpenReceive(Nothing, False, False)

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True, Optional ByVal bNew As Boolean = True)
        Try

            ' Columns are defined only by the list below, and Clear stops repeated calls from
            ' adding duplicates.
            dgvDealerReturnReceive.AutoGenerateColumns = False
            dgvDealerReturnReceive.EnableHeadersVisualStyles = False
            dgvDealerReturnReceive.RowHeadersVisible = True
            dgvDealerReturnReceive.AllowUserToAddRows = False
            dgvDealerReturnReceive.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDealerReturnReceive.ScrollBars = ScrollBars.Both
            dgvDealerReturnReceive.AllowUserToDeleteRows = False

            mCommon.GridStyling(dgvDealerReturnReceive)

            With dgvDealerReturnReceive.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, , , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Code", "OurProductCode", 100, DataGridViewContentAlignment.TopLeft, True))
                .Add(mCommon.AddDataGridViewColumn("Product Name", "name", 150, DataGridViewContentAlignment.TopLeft, True))
                .Add(mCommon.AddDataGridViewColumn("GRA Qty", "GRAQuantity", 40, DataGridViewContentAlignment.TopRight, True))
                ' Received Qty, Restocking Fee and the location columns take bNew in the argument
                ' position where fixed columns such as Product Code pass True.
                .Add(mCommon.AddDataGridViewColumn("Received Qty", "ReceivedQty", 60, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.TextColumn, "#0"))
                .Add(mCommon.AddDataGridViewColumn("Original Price", "OrginalPrice", 60, DataGridViewContentAlignment.TopRight, True, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Current Price", "SellingPrice", 60, DataGridViewContentAlignment.TopRight, True, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Original Price", "FCOrginalPrice", 80, DataGridViewContentAlignment.TopRight, True, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Current Price", "FCSellingPrice", 80, DataGridViewContentAlignment.TopRight, True, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Sale Order Exchange Rate ", "SOEXRate", 80, DataGridViewContentAlignment.TopRight, True, , "#0.0000", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Restocking Fee", "RestockingFee", 80, DataGridViewContentAlignment.TopRight, bNew, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Restocking Fee", "FCRestockingFee", 100, DataGridViewContentAlignment.TopRight, bNew, , Calritro.View.Common.cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Return Policy", "ReturnType", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Invoice Number", "InvoiceReference", 125, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Sold Date", "SoldDate", 100, DataGridViewContentAlignment.TopLeft, True, , "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("RA Number", "RANumber", 75, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("ConnectedDate", "ConnectedDate", 100, DataGridViewContentAlignment.TopLeft, True, , "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Trackable Detail", "TrackableDetail", 550, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Network Disconnection Code", "NetworkDisconnectionCode", 275, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Supplier Return Window", "ReturnWindow", 150, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "DealerProductCode", 90, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                ' This column is bound to dsReturnReason's "tblReturnReason" table, which must
                ' exist before the call. A missing table raises an exception, which is caught and
                ' shown.
                .Add(mCommon.AddDataGridViewColumn("Return Reason", "ReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ComboColumn, , , dsReturnReason.Tables("tblReturnReason").DefaultView, "ReturnReason", "ReturnReasonID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Return Comment", "ReturnComment", 175, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Connection Reference", "ConnectionReference", 100, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderReference", 125, DataGridViewContentAlignment.TopLeft, True, , , , , , , , , , False))
                ' The location list comes from dsLocation's "tblLocation" table, the same data
                ' Receive All searches for the location name.
                .Add(mCommon.AddDataGridViewColumn("Receiving Location", "LocationID", 150, DataGridViewContentAlignment.TopLeft, bNew, mCommon.GridColumnType.ComboColumn, , , dsLocation.Tables("tblLocation").DefaultView, "Name", "LocationID", , , , False))
                If bShowBinBulk Then
                    ' The initial bin/bulk list is for DefaultLocationID. Receive All and the
                    ' location combo later rebind cells to the selected location.
                    .Add(mCommon.AddDataGridViewColumn("Receiving Bin/Bulk", "ContainerID", 150, DataGridViewContentAlignment.TopLeft, bNew, mCommon.GridColumnType.ComboColumn, , , LoadBinBulkLocations(DefaultLocationID), "Name", "ContainerID", , , , False))
                End If
                ' Receive All reads this column to tell delivery cost rows apart from product
                ' rows.
                .Add(mCommon.AddDataGridViewColumn("isDeliveryCost", "isDeliveryCost", 80, DataGridViewContentAlignment.TopRight, True, , , , , , , , , , False, , False))
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

End Class
