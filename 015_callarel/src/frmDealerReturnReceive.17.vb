' Drives a form for receiving dealer returns. Its event handlers fill grid rows with received
' quantities and locations, and bind each row's container dropdown to the containers of the row's
' location. They also reject or restore return detail rows through web service calls and refilter
' the grid, swap the currency display, and print a pick list. State is shared through form-level
' data (dsDealerReturnReceive, dsLocation, dtBin, dtBulk, dsPickListData and the bShowBinBulk
' flag). Most handlers catch their own errors and show them in a message box, so a failure in one
' never reaches the caller.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Calritro.Reports
Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    Private Enum ReceiveState
        NotReceived = 0
        PartiallyReceived = 1
        FullyReceived = 2
    End Enum

    ''' <summary>
    ''' Fills the three ByRef outputs from the first row of the company list for the session's
    ''' dealer code, turning DBNull fields into empty strings. No rows gives three empty strings.
    ''' The Catch is empty, so any exception leaves the outputs as the caller passed them in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim ds As New DataSet()
            Dim dr As DataRow
            ds = Common.oWS.CompanyList(cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")) = True, "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddress")) = True, "", dr("FullAddress"))
                ' Registration is filled from the RegisteredName column, not from a registration
                ' number column.
                Registration = IIf(IsDBNull(dr("RegisteredName")) = True, "", dr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Enum Level
        NewReturn = 0
        OpenReturn = 1
        SaveReturn = 2
        ComformReturn = 3
        OpenComformReturn = 4
        Add = 5
        Update = 6
        Completed = 7
        Cancel = 8
        ForUpdate = 9
    End Enum

    ''' <summary>
    ''' Returns the Value of system setting 38 from the session settings. It returns True when the
    ''' table or row is missing or when Value is DBNull. It returns False, after showing the error,
    ''' if anything throws.
    ''' </summary>
    Private Function CheckCompleteInvoiceWithourPrint() As Boolean
        Try
            Dim result As Boolean = False
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38").Length > 0 Then
                ' IIf evaluates both branches, so the DBNull check cannot stop the Item lookup
                ' from running. That is harmless here because reading a DBNull item does not
                ' throw. A Value of 0 would convert to False and 1 to True.
                result = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0).Item("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0).Item("Value"))
            Else
                result = True
            End If
            Return result

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes 1 for the bin option and 2 for the bulk option to the same binding routine.
    ''' </summary>
    Private Sub optBinLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBinLocation.CheckedChanged
        Try
            BindBinBulkStatus(1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub optBulkArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBulkArea.CheckedChanged
        Try
            BindBinBulkStatus(2)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' When the header location changes, the bin and bulk lists are rebound. If bin/bulk columns
    ''' are shown, only the first selected grid row also gets its container dropdown reloaded for
    ''' the new location.
    ''' </summary>
    Private Sub cmbLocation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedValueChanged
        Try
            ' The numeric check skips calls where SelectedValue is not yet a usable ID.
            If Not IsNothing(cmbLocation.DataSource) AndAlso _
                    IsNumeric(cmbLocation.SelectedValue) Then
                BindBinBulkLocations(cmbLocation.SelectedValue)
                If Not dgvDealerReturnReceive.DataSource Is Nothing Then
                    If bShowBinBulk AndAlso dgvDealerReturnReceive.SelectedRows.Count > 0 Then
                        Dim cb As DataGridViewComboBoxCell = CType(dgvDealerReturnReceive.SelectedRows(0).Cells("ContainerID"), DataGridViewComboBoxCell)
                        ' The cell's source is cleared before the new list is assigned, so the old
                        ' location's containers do not stay in the dropdown.
                        cb.DataSource = Nothing
                        cb.DataSource = LoadBinBulkLocations(cmbLocation.SelectedValue)
                        cb.ValueMember = "ContainerID"
                        cb.DisplayMember = "Name"
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only when bin/bulk columns are shown and the LocationID column changes to a numeric
    ''' value. Any other column, and column 0, returns without doing anything.
    ''' </summary>
    Private Sub dgvDealerReturnReceive_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerReturnReceive.CellValueChanged
        Try
            If e.ColumnIndex = 0 Then Exit Sub 'No need to do some validations
            If bShowBinBulk Then
                If dgvDealerReturnReceive.Columns(e.ColumnIndex).Name = "LocationID" Then
                    If IsNumeric(dgvDealerReturnReceive(e.ColumnIndex, e.RowIndex).Value) Then
                        If Not dgvDealerReturnReceive.DataSource Is Nothing Then
                            ' The container is reset to 0 before the list is rebound. Otherwise
                            ' the row would keep an ID that belongs to the previous location's
                            ' containers.
                            dgvDealerReturnReceive.Rows(e.RowIndex).Cells("ContainerID").Value = 0
                        End If

                        Dim cb As DataGridViewComboBoxCell = CType(dgvDealerReturnReceive.Rows(e.RowIndex).Cells("ContainerID"), DataGridViewComboBoxCell)
                        cb.DataSource = Nothing
                        cb.DataSource = LoadBinBulkLocations(dgvDealerReturnReceive(e.ColumnIndex, e.RowIndex).Value)
                        cb.ValueMember = "ContainerID"
                        cb.DisplayMember = "Name"
                    End If
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyBase.CheckedChanged
        Try

            ' The checked option gets the "over" image and the other gets the "click" image. Then
            ' the amounts are converted for the newly chosen currency.
            If rdoCurrecyBase.Checked = True Then
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If

            ConvertTOForienCurrency()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnPrintItemList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintItemList.Click
        Try
            ' Loads the trackables first, because printing depends on dsPickListData. Printing is
            ' skipped when no tables came back.
            LoadDealerReturnedTrackables()

            If Not dsPickListData Is Nothing AndAlso dsPickListData.Tables.Count > 0 Then
                PrintPickListReport(dsPickListData)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnCurrencyEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrencyEdit.Click

    End Sub

    ''' <summary>
    ''' Fills every row that is not a delivery cost with its full GRA quantity and the header
    ''' location. It does nothing when the grid is empty or no location is chosen.
    ''' </summary>
    Private Sub btnReceiveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveAll.Click
        Try

            If dgvDealerReturnReceive.RowCount < 1 Then Exit Sub

            If cmbLocation.SelectedValue = 0 Then
                MsgBox("Please specify a location.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            'Location information
            Dim contLocationID As Integer
            Dim strLocationName As String
            Dim strBinName As String = ""
            Dim strBulkName As String = ""

            ' The filter string is built from the selected ID, for example "LocationID=4". If no
            ' row matches, strLocationName stays Nothing and the message shows an empty name.
            Dim drLocation() As DataRow = dsLocation.Tables(0).Select("LocationID=" & cmbLocation.SelectedValue)

            If Not dtBin Is Nothing AndAlso dtBin.Rows.Count <> 0 Then
                Dim drBin() As DataRow = dtBin.Select("ContainerID=" & cmbBinLocation.SelectedValue)
                If Not drBin.Length = 0 Then
                    strBinName = drBin(0)("Name")
                End If
            End If

            If Not dtBulk Is Nothing AndAlso dtBulk.Rows.Count <> 0 Then
                Dim drBulk() As DataRow = dtBulk.Select("ContainerID=" & cmbBulkArea.SelectedValue)
                If Not drBulk.Length = 0 Then
                    strBulkName = drBulk(0)("Name")
                End If
            End If

            If Not drLocation.Length = 0 Then
                strLocationName = drLocation(0)("Name")
            End If

            ' Chooses the container: a nonzero bin wins over the bulk area. For example, bin 0 and
            ' bulk 7 gives contLocationID 7. Bin 3 and bulk 7 gives 3. When both are 0,
            ' contLocationID keeps the Integer default of 0.
            If Not bShowBinBulk Then
                MsgBox("All items will be receive to " & strLocationName & ".", MsgBoxStyle.Information, "calritro connect")
            Else
                If cmbBinLocation.SelectedValue = 0 AndAlso cmbBulkArea.SelectedValue = 0 Then
                    MsgBox("All items will be receive to " & strLocationName & ".", MsgBoxStyle.Information, "calritro connect")
                ElseIf Not cmbBinLocation.SelectedValue = 0 Then
                    contLocationID = cmbBinLocation.SelectedValue
                    MsgBox("All items will be receive to " & strBinName & " of " & strLocationName & ".", MsgBoxStyle.Information, "calritro connect")
                Else
                    contLocationID = cmbBulkArea.SelectedValue
                    MsgBox("All items will be receive to " & strBulkName & " of " & strLocationName & ".", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

            For Each row As DataGridViewRow In dgvDealerReturnReceive.Rows
                ' Delivery cost rows are left untouched, so their quantity and location are not
                ' overwritten.
                If Not CBool(row.Cells("isDeliveryCost").Value) Then
                    row.Cells("Quantity").Value = row.Cells("GRAQuantity").Value
                    row.Cells("LocationID").Value = cmbLocation.SelectedValue

                    If bShowBinBulk Then
                        row.Cells("ContainerID").Value = contLocationID
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rejects the checked detail rows. It needs at least one row with bSelect=1, sets those rows
    ''' to status 3, sends their IDs to the service with True, and then shows only rows still at
    ''' status 1.
    ''' </summary>
    Private Sub btnRejectReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectReturn.Click
        Try
            Dim sDealerReturnDetails As String
            If dsDealerReturnReceive Is Nothing Then Exit Sub
            If dsDealerReturnReceive.Tables("tblDealerReturnDetail") Is Nothing Then Exit Sub


            Dim drDealerReturnDetail() As DataRow

            drDealerReturnDetail = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("bSelect=1")

            If drDealerReturnDetail.Length = 0 Then
                MsgBox("Please select an item to Reject.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            For Each dr As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows
                ' A DBNull bSelect counts as not selected.
                If IIf(IsDBNull(dr("bSelect")), 0, dr("bSelect")) = 1 Then
                    dr("DealerReturnDetailStatusID") = 3
                    ' sDealerReturnDetails starts as Nothing, so IDs 12 and 15 produce ",12,15",
                    ' with a leading comma.
                    sDealerReturnDetails = sDealerReturnDetails & "," & dr("DealerReturnDetailID").ToString()
                End If
            Next

            Common.oWS.DealerReturnDetailStatusUpdate(sDealerReturnDetails, True, cSession.DealerCode)

            Dim v As DataView = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
            v.RowFilter = "DealerReturnDetailStatusID = 1"
            dgvDealerReturnReceive.DataSource = v

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Requires at least one checked row. The loop then resets every row in the table, not only the
    ''' checked ones: bSelect becomes 0, the status becomes 1, and the IDs of all rows are sent to
    ''' the service with False.
    ''' </summary>
    Private Sub btnUndoRejectReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoRejectReturn.Click
        Try
            Dim sDealerReturnDetails As String
            Dim drDealerReturnDetail() As DataRow
            If dsDealerReturnReceive Is Nothing Then Exit Sub
            If dsDealerReturnReceive.Tables("tblDealerReturnDetail") Is Nothing Then Exit Sub

            drDealerReturnDetail = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("bSelect=1")

            If drDealerReturnDetail.Length = 0 Then
                MsgBox("There are no items to Undo Reject.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            For Each dr As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows
                dr("bSelect") = 0
                dr("DealerReturnDetailStatusID") = 1
                sDealerReturnDetails = sDealerReturnDetails & "," & dr("DealerReturnDetailID").ToString()
            Next

            Common.oWS.DealerReturnDetailStatusUpdate(sDealerReturnDetails, False, cSession.DealerCode)

            Dim v As DataView = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
            ' An empty filter shows every row again, including any that were hidden after a
            ' reject.
            v.RowFilter = ""
            dgvDealerReturnReceive.DataSource = v

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDealerReturnReceive_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDealerReturnReceive.CellValidating

    End Sub


    Private Sub dgvDealerReturnReceive_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDealerReturnReceive.DataSourceChanged

    End Sub

    ''' <summary>
    ''' Groups one currency's symbol, name, exchange rate, ID and effective date into a single value
    ''' type.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
    End Structure

End Class
