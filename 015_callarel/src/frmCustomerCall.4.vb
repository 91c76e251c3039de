' Lets a customer call screen open a past sale from the sales history grid in the editor for that
' sale's channel, and tracks the callback date and time controls. The sale-opening path runs in a
' fixed order: read the hidden ID cells, check permissions and busy states, map the channel to an
' access right, then create and show the matching form. Every control handler and the panel-reset
' logic set the shared bUserEdited flag. The flag marks that the user changed something.
' LoadLookUPs fills the call-result and employee combos and creates dtPhoneNumbers, and
' CreateGridColumnStyleForSaleHistory defines the grid columns the click handler reads by name.
' Option Compare Text makes string "=" tests in this file ignore case, including the column-name
' check in the click handler.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Imports System.Management

Partial Public Class frmCustomerCall
    Inherits frmBase

    ''' <summary>
    ''' Opens the sale behind a clicked "SaleOrderRef" link. Every early Exit Sub still passes
    ''' through the Finally block, so the wait cursor is always reset.
    ''' </summary>
    Private Sub dgvSalesHistory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSalesHistory.CellContentClick
        Try
            ' A row index of -1 means a header cell was clicked, which has no sale behind it.
            If e.RowIndex = -1 Then Exit Sub
            If dgvSalesHistory IsNot Nothing AndAlso dgvSalesHistory.Rows.Count > 0 Then
                Cursor = Cursors.WaitCursor
                ' Only the link column opens a sale. Clicks on any other column do nothing apart
                ' from the cursor flicker.
                If dgvSalesHistory.Columns(e.ColumnIndex).Name = "SaleOrderRef" Then

                    Dim iSaleOrderID As Integer
                    Dim iSaleOrderChannel As Integer
                    Dim iSaleOrderTypeId As Integer
                    Dim iSaleEmployeeID As Integer
                    Dim OrderChannel As mCommon.SaleOrderChannel


                    ' A DBNull in any of the four hidden ID cells ends the click silently with no
                    ' message. This happens before any cast is tried.
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderID").Value) = True Then
                        Exit Sub
                    End If
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("ChannelID").Value) = True Then
                        Exit Sub
                    End If
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value) = True Then
                        Exit Sub
                    End If
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleEmployeeID").Value) = True Then
                        Exit Sub
                    End If

                    ' ChannelID is cast straight to the SaleOrderChannel enum, so the stored
                    ' numbers must match the enum values.
                    OrderChannel = CType(dgvSalesHistory.Rows(e.RowIndex).Cells("ChannelID").Value, mCommon.SaleOrderChannel)
                    iSaleOrderID = CInt(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderID").Value)
                    iSaleOrderTypeId = CInt(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value)
                    iSaleEmployeeID = CInt(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleEmployeeID").Value)

                    ' When bAllowToViewing is False, users may open only the sales whose
                    ' SaleEmployeeID matches their own logged-in employee ID.
                    If bAllowToViewing = False Then
                        If iSaleEmployeeID <> cSession.LogedInEmployeeID Then
                            mCommon.MsgBox("No permission to view this sale order.", MsgBoxStyle.Information, "salestar connect")
                            Exit Sub
                        End If
                    End If

                    If CheckChannelSitePermission(OrderChannel) = False Then Exit Sub
                    ' Opening is refused while the session reports that sales data is being
                    ' refreshed after a sale.
                    If cSession.bRefreshDataAfterSaleInProgress = True Then
                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    ' If any sale or deal screen is already open, the click is ignored with no
                    ' message. Because Or is used rather than OrElse, every FormLoaded call runs
                    ' even after one returns True.
                    If FormLoaded("frmSale") = True Or _
                    FormLoaded("frmSaleDistribution") = True Or _
                    FormLoaded("frmSaleExternalCallCentre") = True Or _
                    FormLoaded("frmSaleCallCentre") = True Or _
                    FormLoaded("frmSaleB2B") = True Or _
                    FormLoaded("frmDealsandMatrix") = True Or _
                    FormLoaded("frmSaleBase") = True Or _
                    FormLoaded("frmFulfilmentSales") = True Or _
                    FormLoaded("frmRetailNew") = True Or FormLoaded("frmSaleInternet") = True Then
                        Exit Sub
                    End If

                    ' Return sales pass all the checks above and then do nothing.
                    If iSaleOrderTypeId = mCommon.SaleOrderTypes.RETURN_SALE Then
                    Else


                        ' Maps the channel to the screen right checked below. FulFillment maps to
                        ' SaleScreenRight.Fulfillment. Any channel not listed leaves appRight at
                        ' its default value.
                        Dim appRight As SaleScreenRight
                        Select Case OrderChannel
                            Case mCommon.SaleOrderChannel.ExternalCallCentre
                                appRight = SaleScreenRight.ExternalCallCentre
                            Case mCommon.SaleOrderChannel.CallCentre
                                appRight = SaleScreenRight.CallCentre
                            Case mCommon.SaleOrderChannel.Retail
                                appRight = SaleScreenRight.Retail
                            Case mCommon.SaleOrderChannel.B2B
                                appRight = SaleScreenRight.B2B
                            Case mCommon.SaleOrderChannel.Distribution
                                appRight = SaleScreenRight.Distribution
                            Case mCommon.SaleOrderChannel.FulFillment
                                appRight = SaleScreenRight.Fulfillment
                            Case mCommon.SaleOrderChannel.Internet
                                appRight = SaleScreenRight.Internet
                        End Select

                        ' The True argument is passed to EmployeeAccessPermited. A False result
                        ' ends the click with no further action here.
                        If mCommon.EmployeeAccessPermited(appRight, True) = False Then Exit Sub

                        Dim bUseOldRetailScreen As Boolean = False
                        bUseOldRetailScreen = mCommon.UseOldRetailScreen()

                        Dim saleBaseForm As frmSaleBase
                        Dim saleForm As frmSale
                        Dim retailNewForm As frmRetailNew
                        ' Creates the editor for the channel. Retail gets either frmSale or
                        ' frmRetailNew, depending on UseOldRetailScreen. FulFillment creates
                        ' nothing here because it is handled separately below. The call-centre
                        ' editor also receives the phone number currently shown on this form.
                        Select Case OrderChannel
                            Case mCommon.SaleOrderChannel.ExternalCallCentre
                                saleBaseForm = New frmSaleExternalCallCentre()
                            Case mCommon.SaleOrderChannel.CallCentre
                                saleBaseForm = New frmSaleCallCentre(cmbPhoneNumber.Text)
                            Case mCommon.SaleOrderChannel.B2B
                                saleBaseForm = New frmSaleB2B()
                            Case mCommon.SaleOrderChannel.Distribution
                                saleBaseForm = New frmSaleDistribution()
                            Case mCommon.SaleOrderChannel.Retail
                                If bUseOldRetailScreen = True Then
                                    saleForm = New frmSale()
                                Else
                                    retailNewForm = New frmRetailNew()
                                End If
                            Case mCommon.SaleOrderChannel.Internet
                                saleBaseForm = New frmSaleInternet()
                        End Select

                        ' The Retail branch must test bUseOldRetailScreen exactly as the Select
                        ' above did, so that it uses the variable that was actually assigned.
                        If OrderChannel = mCommon.SaleOrderChannel.Retail Then
                            If bUseOldRetailScreen = True Then
                                saleForm.SaleOrderID(True) = iSaleOrderID
                                saleForm.SalestarOwner = Me.SalestarOwner
                                saleForm.StartPosition = FormStartPosition.CenterParent
                                saleForm.Show()
                            Else
                                retailNewForm.SaleOrderID(True) = iSaleOrderID
                                retailNewForm.SalestarOwner = Me.SalestarOwner
                                retailNewForm.StartPosition = FormStartPosition.CenterParent
                                retailNewForm.Show()
                            End If

                        ElseIf OrderChannel = mCommon.SaleOrderChannel.FulFillment Then
                            ' Fulfilment orders open modally, owned by this form rather than its
                            ' SalestarOwner. The form is disposed once the dialog closes.
                            Dim frm As New frmFulfilmentOrderDetails
                            frm.SalestarOwner = Me
                            frm.SaleOrderID = iSaleOrderID
                            frm.StartPosition = FormStartPosition.CenterScreen
                            frm.ShowDialog()
                            frm.Dispose()
                        Else
                            ' The other channels open non-modally under this form's SalestarOwner,
                            ' so the call screen stays usable.
                            saleBaseForm.SaleOrderID = iSaleOrderID
                            saleBaseForm.SalestarOwner = Me.SalestarOwner
                            saleBaseForm.StartPosition = FormStartPosition.CenterParent
                            saleBaseForm.Show()
                        End If
                    End If
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ' Any failure while reading cells or opening a form is shown as an error box; the
            ' Finally block then restores the cursor.
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Time values are held as decimals in hour.minute form, not fractions of an hour. Ticking the
    ''' box proposes a callback one hour from now; unticking it disables the field and zeroes it.
    ''' </summary>
    Private Sub chkCallBackAfterTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCallBackAfterTime.CheckedChanged

        Try
            If chkCallBackAfterTime.Checked = True Then
                Dim dTime As Decimal = 0
                ' For example, at 14:35 this gives 15 + 35/100 = 15.35, and at 23:10 it gives
                ' 24.10.
                dTime = CDec(Date.Now.Hour + 1) + CDec(Date.Now.Minute) / 100D
                ' Values past the last minute of the day are capped at 23.59, so 24.10 becomes
                ' 23.59 rather than rolling into the next day.
                If dTime > 23.59 Then
                    dTime = 23.59
                End If

                NumCallBAckAfter.Enabled = True
                NumCallBAckAfter.Value = dTime
            Else
                NumCallBAckAfter.Enabled = False
                NumCallBAckAfter.Value = 0
            End If
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the "after" checkbox, but proposes two hours ahead. At 21:50 it gives 23.50; at
    ''' 22:05 it gives 24.05, which is capped to 23.59.
    ''' </summary>
    Private Sub chkCallBackBeforeTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCallBackBeforeTime.CheckedChanged

        Try
            If chkCallBackBeforeTime.Checked = True Then
                Dim dTime As Decimal = 0
                dTime = CDec(Date.Now.Hour + 2) + CDec(Date.Now.Minute) / 100D
                If dTime > 23.59 Then
                    dTime = 23.59
                End If

                NumCallBackBefore.Enabled = True
                NumCallBackBefore.Value = dTime
            Else
                NumCallBackBefore.Enabled = False
                NumCallBackBefore.Value = 0
            End If
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picking today's date ticks the "after" time box, whose own handler then fills in a default
    ''' time. Any other date, or an unchecked picker, clears it. Setting Checked raises
    ''' CheckedChanged only when the value actually changes.
    ''' </summary>
    Private Sub dtpCallBackAfterDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCallBackAfterDate.ValueChanged
        Try
            bUserEdited = True
            If dtpCallBackAfterDate.Checked = True Then
                Dim currentDate As Date = Date.Now
                Dim selectedDate As DateTime = dtpCallBackAfterDate.Value
                ' Both sides are built at midnight, so only the date parts are compared and the
                ' picker's time of day is ignored.
                If New DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 0, 0, 0) = New DateTime(selectedDate.Year, selectedDate.Month, selectedDate.Day) Then
                    chkCallBackAfterTime.Checked = True
                Else
                    chkCallBackAfterTime.Checked = False
                End If
            Else
                chkCallBackAfterTime.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the "after" date handler, applied to the "before" picker and its time checkbox.
    ''' </summary>
    Private Sub dtpCallBackBeforeDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCallBackBeforeDate.ValueChanged
        Try
            bUserEdited = True
            If dtpCallBackBeforeDate.Checked = True Then
                Dim currentDate As Date = Date.Now
                Dim selectedDate As DateTime = dtpCallBackBeforeDate.Value
                If New DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 0, 0, 0) = New DateTime(selectedDate.Year, selectedDate.Month, selectedDate.Day) Then
                    chkCallBackBeforeTime.Checked = True
                Else
                    chkCallBackBeforeTime.Checked = False
                End If
            Else
                chkCallBackBeforeTime.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any text change marks the form as edited. Only the flag is set.
    ''' </summary>
    Private Sub txtVoiceRecordingPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVoiceRecordingPath.TextChanged
        Try
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Note edits likewise only raise the edited flag.
    ''' </summary>
    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        Try
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the status and enables the callback panel only for InProgress. The other listed
    ''' statuses disable it, and any unlisted value leaves the panel as it was. Disabling the panel
    ''' triggers pnlCallBack_EnabledChanged, which clears the callback fields.
    ''' </summary>
    Public WriteOnly Property SetProspectStatus() As ProspectStatus
        Set(ByVal value As ProspectStatus)
            tProspectStatus = value
            Select Case value
                Case Campaignstatus.InProgress
                    pnlCallBack.Enabled = True
                Case Campaignstatus.NoResponse
                    pnlCallBack.Enabled = False
                Case Campaignstatus.Accepted
                    pnlCallBack.Enabled = False
                Case Campaignstatus.NotInterested
                    pnlCallBack.Enabled = False
                Case Campaignstatus.UnQualified
                    pnlCallBack.Enabled = False
                Case Campaignstatus.Approved
                    pnlCallBack.Enabled = False
                Case Campaignstatus.Assigned
                    pnlCallBack.Enabled = False
                Case Campaignstatus.Logged
                    pnlCallBack.Enabled = False
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Clears all callback inputs when the panel becomes disabled. The date and checkbox changes
    ''' raise the handlers above, so bUserEdited usually ends up True as a side effect.
    ''' </summary>
    Private Sub pnlCallBack_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlCallBack.EnabledChanged
        Try
            If pnlCallBack.Enabled = False Then
                dtpCallBackAfterDate.Value = Date.Now
                dtpCallBackAfterDate.Checked = False
                dtpCallBackBeforeDate.Value = Date.Now
                dtpCallBackBeforeDate.Checked = False
                chkCallBackAfterTime.Checked = False
                chkCallBackBeforeTime.Checked = False
                ' Unticking the time boxes already zeroes these values through their handlers;
                ' setting them here also covers boxes that were already unticked.
                NumCallBAckAfter.Value = 0
                NumCallBackBefore.Value = 0
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvCallHistory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCallHistory.Sorted

    End Sub

    ''' <summary>
    ''' Communication history is saved only after SendEmail reports success, so a failed or
    ''' cancelled send leaves no history record.
    ''' </summary>
    Private Sub btnSendEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendEmail.Click
        Try
            If SendEmail() = True Then
                SaveCommunicationHistory()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Everything here runs in one Try block, so a failed service call skips every later step,
    ''' including the session IDs and CreatePhoneNumberDataTable.
    ''' </summary>
    Private Sub LoadLookUPs()
        Try
            Dim ds As DataSet = oWS.CallResultList(0, cSession.DealerCode)
            Dim dr As DataRow
            ' A "None" row with CallResultID 0 is placed first, so SelectedIndex 0 means that no
            ' call result has been chosen.
            dr = ds.Tables("tblCallResult").NewRow()
            dr("CallResultID") = 0
            dr("CampaignProspectStatusID") = 0
            dr("Name") = "None"
            ds.Tables("tblCallResult").Rows.InsertAt(dr, 0)
            ' dtCallResult is a copy taken after the "None" row is added. It holds the same rows
            ' as the combo's source but is a separate table.
            dtCallResult = ds.Tables("tblCallResult").Copy()
            With cmbCallResult
                .DisplayMember = "Name"
                .ValueMember = "CallResultID"
                .DataSource = ds.Tables("tblCallResult")
                .SelectedIndex = 0
            End With
            dr = Nothing

            ' Caches the session's employee and site IDs in form fields for later use.
            iLogedInEmployeeID = cSession.LogedInEmployeeID
            iLogedInSiteID = cSession.LogedInSiteID

            CreatePhoneNumberDataTable()


            dsEmployees = oWS.GetEmployeeList(0, True, cSession.DealerCode)
            ' A blank user row with EmployeeID 0 is placed first so the task combo can show nobody
            ' assigned. The combo binds to the DefaultView, so a filter or sort on that view would
            ' change the list.
            dr = dsEmployees.Tables("tblEmployee").NewRow()
            dr("UserName") = ""
            dr("EmployeeID") = 0
            dsEmployees.Tables("tblEmployee").Rows.InsertAt(dr, 0)
            With cmbTaskAssignedTo
                .DisplayMember = "UserName"
                .ValueMember = "EmployeeID"
                .DataSource = dsEmployees.Tables("tblEmployee").DefaultView
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearCampaignDetails()
    End Sub

    ''' <summary>
    ''' Builds a new, empty two-column table and replaces any earlier dtPhoneNumbers. New rows
    ''' default to ID 0 and an empty number.
    ''' </summary>
    Private Sub CreatePhoneNumberDataTable()
        Try

            dtPhoneNumbers = New DataTable("tblPhoneNumber")

            Dim col1 As New DataColumn()
            col1.ColumnName = "PhoneNumberID"
            col1.DataType = System.Type.GetType("System.Int64")
            col1.DefaultValue = 0
            Dim col2 As New DataColumn()
            col2.ColumnName = "PhoneNumber"
            col2.DataType = System.Type.GetType("System.String")
            col2.DefaultValue = ""
            dtPhoneNumbers.Columns.Add(col1)
            dtPhoneNumbers.Columns.Add(col2)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub LoadCustomerData()
        ' Shows the name with the reference in brackets, for example "Name (Ref)". The reference
        ' is joined with & without ToString.
        txtProspect.Text = customerInstance("CustomerName").ToString & " (" & customerInstance("CustomerReference") & ")"
        lblPhone.Text = customerInstance("Phone").ToString
        lblMobile.Text = customerInstance("Mobile").ToString
    End Sub

    ''' <summary>
    ''' Defines the sales history columns by hand, since AutoGenerateColumns is False and only these
    ''' columns appear. The grid is read-only to new rows and selects one full row at a time.
    ''' </summary>
    Private Sub CreateGridColumnStyleForSaleHistory()
        Try
            GridStyling(dgvSalesHistory)
            dgvSalesHistory.AllowUserToAddRows = False
            dgvSalesHistory.AutoGenerateColumns = False
            dgvSalesHistory.EnableHeadersVisualStyles = False
            ' The scroll setting is replaced by Both further down, so Both is what applies.
            dgvSalesHistory.ScrollBars = ScrollBars.Vertical
            dgvSalesHistory.RowHeadersVisible = True
            dgvSalesHistory.MultiSelect = False
            dgvSalesHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' The link column must keep the name "SaleOrderRef" because the click handler tests
            ' for it. Its link cells are what raise CellContentClick.
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 75, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.LinkLabelColumn))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Order Date", "SaleDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Order Status", "OrderStatus", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Channel", "Channel", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Employee", "SaleEmployee", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Note", "SaleNote", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            ' The four ID columns have an empty header and pass an extra trailing False. They hold
            ' the values the click handler reads by name, which case-insensitive matching makes
            ' match despite the "Id" spelling.
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleOrderId", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, , , , , , , , , , False))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "ChannelID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, , , , , , , , , , False))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleOrderTypeID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, , , , , , , , , , False))
            dgvSalesHistory.ScrollBars = ScrollBars.Both
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleEmployeeID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, , , , , , , , , , False))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
