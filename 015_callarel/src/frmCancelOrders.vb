' Lists orders that can be cancelled, lets the user tick some, and cancels each one first at the
' fulfillment supplier and then in the local system. On load, GetTPointSuppier finds that supplier
' and its login, password and address; if none is usable, the form closes. CancelOrder later uses
' those fields. A search runs getdata to fill mds and then BindSearchResult to show its
' "tblOrders" table, after which IsDatabind lets the grid events recount ticks. Option Compare
' Text makes string tests such as Channel = "PURCHASE" ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon

Public Class frmCancelOrders
    ''' <summary>
    ''' Stays False until a result set is bound, so the grid handlers skip CalculateTotals while the
    ''' grid is empty or being rebuilt.
    ''' </summary>
    Private IsDatabind As Boolean = False
    ''' <summary>
    ''' Default view over tblOrders that the grid is bound to; btnCancelOrders_Click ends its
    ''' pending edit before reading ticks.
    ''' </summary>
    Private dvSearchData As New DataView
    ''' <summary>
    ''' Latest result from SaleOrderCancelList; its "tblOrders" table must carry SelectOrder,
    ''' SaleNo, channel, saleDate, supplierOrderref and OrderID columns.
    ''' </summary>
    Private mds As DataSet
    ''' <summary>
    ''' Set by CancelOrder; the retry loop in btnCancelOrders_Click keeps going while it is False.
    ''' </summary>
    Private mBSupplierRespond As Boolean = False
    Private mUserName As String
    Private mPassWord As String
    ''' <summary>
    ''' Starts empty so the blank-address test in GetTPointSuppier works even when no supplier row
    ''' is found.
    ''' </summary>
    Private mURL As String = ""
    Private dtTpointSuppilers As DataTable
    ''' <summary>
    ''' Supplier filter passed to the search; GetTPointSuppier needs it above zero.
    ''' </summary>
    Private TPointSupplierID As Integer
    ''' <summary>
    ''' Because auto-generation is off, only these four columns show, while other tblOrders columns
    ''' such as OrderID stay in the rows. Resetting IsDatabind keeps the recount handlers idle until
    ''' the next bind.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            With dgvResults.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Select", "SelectOrder", 80, DataGridViewContentAlignment.MiddleCenter, , GridColumnType.BoolColumn, ))
                .Add(AddDataGridViewColumn("Reference", "SaleNo", 100, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.TextColumn, ))
                .Add(AddDataGridViewColumn("Customer", "Customer", 300, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.TextColumn, ))
                ' The format is the session currency symbol followed by #.00, so with "$" it reads
                ' "$#.00" and 12.5 would show as $12.50.
                .Add(AddDataGridViewColumn("Total", "Total", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
            End With
            IsDatabind = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' If mds is Nothing or lacks tblOrders, the error is shown and the grid stays unbound.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            dvSearchData = Nothing
            dgvResults.DataSource = Nothing
            dvSearchData = mds.Tables("tblOrders").DefaultView
            With dvSearchData
                .AllowDelete = False
                ' Edits must be allowed so ticking the Select box writes SelectOrder back into the
                ' row.
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            ' A fresh bind always reports 0 selected, whatever SelectOrder values came back from
            ' the service.
            lblMsg.Text = mds.Tables("tblOrders").Rows.Count & " Listed / 0 Selected"
            IsDatabind = True
            chkSelect.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Errors are shown and swallowed, leaving mds as it was, so the caller then rebinds the
    ''' previous result.
    ''' </summary>
    Private Sub getdata()
        Dim iPOSO As Integer
        Dim dtFrom As Date
        Dim dtTo As Date
        Try
            ' Order type code: 0 for all, 1 for purchase orders, 2 for the remaining option.
            If optAll.Checked Then
                iPOSO = 0
            ElseIf optPO.Checked Then
                iPOSO = 1
            Else
                iPOSO = 2
            End If

            ' An unticked picker means no limit on that side; the range then runs from 1 Jan 1800
            ' or up to 1 Jan 2500.
            If dtpFromDate.Checked = False Then
                dtFrom = CDate("1/1/1800")
            Else
                dtFrom = CDate(dtpFromDate.Value)
            End If
            If dtpToDate.Checked = False Then
                dtTo = CDate("1/1/2500")
            Else
                dtTo = CDate(dtpToDate.Value)
            End If
            Me.Cursor = Cursors.WaitCursor

            mds = oWS.SaleOrderCancelList(TPointSupplierID, iPOSO, dtFrom, dtTo, txtRef.Text, cSession.DealerCode)
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counts ticks in the data rows, not grid cells, so only committed values count. With 5 rows
    ''' and 2 ticked it shows "5 Listed / 2 Selected" when chkSelect is checked, but "5 Listed / 0
    ''' Selected" when it is not.
    ''' </summary>
    Private Sub CalculateTotals()
        Try
            If Not IsDatabind Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim RowCount As Integer
            Dim frow As DataRow
            Dim iSelected As Integer
            For Each frow In mds.Tables("tblOrders").Rows
                If frow("SelectOrder") = 1 Then
                    iSelected = iSelected + 1
                End If
                RowCount = RowCount + 1
            Next

            If chkSelect.Checked = True Then
                lblMsg.Text = RowCount & " " & TranslateText("Listed", "") & " / " & iSelected & " " & TranslateText("Selected", "")
            Else
                lblMsg.Text = RowCount & " " & TranslateText("Listed", "") & " / 0 " & TranslateText("Selected", "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' If the supplier call throws, the local cancel is never reached; the message is shown and
    ''' False is returned.
    ''' </summary>
    Private Function CancelOrder(ByVal SaleNo As String, ByVal Channel As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal OrderID As Integer) As Boolean
        Try
            Dim oWSi As New wsi.wsIntegration
            oWSi.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Me.Cursor = Cursors.WaitCursor
            ' Any channel other than PURCHASE, in any letter case, is sent as a sale order.
            If Channel = "PURCHASE" Then
                oWSi.CancelOrder(SaleNo, wsi.OrderType.PurchersOrder, SupplierOrderRef, SaleDate, Channel, mUserName, mPassWord, mURL, cSession.DealerCode)
            Else
                oWSi.CancelOrder(SaleNo, wsi.OrderType.SaleOrder, SupplierOrderRef, SaleDate, Channel, mUserName, mPassWord, mURL, cSession.DealerCode)
            End If
            ' A purchase order is cancelled locally by ID alone, while a sale order also records
            ' the time and the logged-in employee.
            If Channel = "PURCHASE" Then
                oWS.PurchaseOrderCancel(OrderID, cSession.DealerCode)
            Else
                oWS.SaleOrderCancel(OrderID, Now, cSession.LogedInEmployeeID, cSession.DealerCode)
            End If
            Me.Cursor = Cursors.Arrow
            mBSupplierRespond = True
            Return True
        Catch ex As Exception
            mBSupplierRespond = False
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, vbCritical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when an address is set and the supplier ID is above zero. On an exception
    ''' it shows the message and falls through to the default False.
    ''' </summary>
    Private Function GetTPointSuppier() As Boolean
        Try
            Dim dt As DataSet
            Dim drow() As DataRow
            Dim ProID As Integer = 0
            ' Setting 31 holds the preferred process ID; an empty value becomes 0 through Val.
            dt = oWS.SystemSettingList(31, cSession.DealerCode)
            If Not dt.Tables(0) Is Nothing Then
                If dt.Tables((0)).Rows.Count > 0 Then
                    ProID = Val(dt.Tables(0).Rows(0)("Value") & "")
                End If
            End If
            If Not dt Is Nothing Then
                If dt.Tables((0)).Rows.Count > 0 Then
                    ' The process list is fetched only when setting 31 returned a row; otherwise
                    ' the fields stay unset and the function returns False.
                    dt = oWS.EBusinessProcessListWithSupplierType(0, 9, cSession.DealerCode)
                    dtTpointSuppilers = dt.Tables(0)
                    ' A row matching the setting wins; failing that, the first listed supplier is
                    ' used.
                    drow = dt.Tables(0).Select("EBusinessProcessID=" & ProID)
                    If drow.Length > 0 Then
                        TPointSupplierID = drow(0)("SupplierID")
                        mPassWord = drow(0)("password")
                        mUserName = drow(0)("LoginID")
                        mURL = drow(0)("AddressToSend")
                    Else
                        If Not dt Is Nothing Then
                            If dt.Tables((0)).Rows.Count > 0 Then
                                TPointSupplierID = dt.Tables(0).Rows(0)("SupplierID")
                                mPassWord = dt.Tables(0).Rows(0)("password")
                                mUserName = dt.Tables(0).Rows(0)("LoginID")
                                mURL = dt.Tables(0).Rows(0)("AddressToSend")
                            End If
                        End If
                    End If
                End If
            End If
            If mURL.Trim.Equals("") Then
                Return False
            End If
            If TPointSupplierID > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Closes the form when no usable supplier is found, before any control is set.
    ''' </summary>
    Private Sub frmCancelOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not GetTPointSuppier() Then
                MsgBox("Unable to find fulfillment supplier(s) ", vbExclamation, "salestar connect")
                Me.Close()
                Return
            End If
            ' The pickers show the first of this month and today but start unticked, so searches
            ' ignore dates until the user ticks them.
            dtpFromDate.Value = DateSerial(Year(Today), Month(Today), 1)
            dtpToDate.Value = System.DateTime.Today
            dtpFromDate.Checked = False
            dtpToDate.Checked = False
            CreateGridColumnStyle()
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' getdata must run before BindSearchResult; a failed fetch still rebinds the previous mds.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            getdata()
            BindSearchResult()
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "salestar connect")

        End Try
    End Sub
    ''' <summary>
    ''' Only relabels the box; the rows are changed in chkSelect_Click.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            If chkSelect.Checked = False Then
                chkSelect.Text = "Select All"
            Else
                chkSelect.Text = "Deselect All"
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the box's state into SelectOrder on every row, then sets the label from the row
    ''' count; 7 rows checked gives "7 Listed / 7 Selected".
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim frow As DataRow
            Dim ik As Integer
            For Each frow In mds.Tables("tblOrders").Rows
                If chkSelect.Checked = False Then
                    frow("SelectOrder") = 0
                Else
                    frow("SelectOrder") = 1
                End If
                ik = ik + 1
            Next

            If chkSelect.Checked = True Then
                lblMsg.Text = ik & " " & TranslateText("Listed", "") & " / " & ik & " " & TranslateText("Selected", "")
            Else
                lblMsg.Text = ik & " " & TranslateText("Listed", "") & " / 0 " & TranslateText("Selected", "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recounts after each committed cell edit, such as a tick in the Select column.
    ''' </summary>
    Private Sub dgvResults_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValidated
        If Not IsDatabind Then Exit Sub
        CalculateTotals()
    End Sub

    Private Sub dgvResults_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvResults.SelectionChanged
        Try
            If Not IsDatabind Then Exit Sub
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels every ticked order in turn after a confirmation.
    ''' </summary>
    Private Sub btnCancelOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelOrders.Click
        Try
            Try
                If dgvResults.RowCount = 0 Then Exit Sub
                ' The grid's current row keeps its tick in an open edit until that edit ends.
                Me.BindingContext(dvSearchData).EndCurrentEdit()
                If MsgBox("Do you want to cancel this order(s)", vbQuestion + vbYesNo, "salestar connect") = DialogResult.Yes Then
                    If mds.Tables("tblOrders").Select("SelectOrder = 1").Length = 0 Then
                        MsgBox("Please select Orders", vbInformation, "salestar connect")
                        Exit Sub
                    End If
                    ' Each selected row is retried until CancelOrder succeeds. Answering No leaves
                    ' the whole handler, so rows already done stay cancelled, the rest are
                    ' untouched and the grid is not reloaded.
                    For Each frow As DataRow In mds.Tables("tblOrders").Select("SelectOrder = 1")
                        ' Reset per row so the loop runs at least once for each order.
                        mBSupplierRespond = False
                        Do While Not mBSupplierRespond
                            If Not CancelOrder(Trim(frow("SaleNo") & ""), Trim(frow("channel")), frow("saleDate"), Trim(frow("supplierOrderref") & ""), CInt(frow("OrderID"))) Then
                                If MessageBox.Show("Supplier link failed." & vbNewLine & _
"Do you want to try again ", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Else
                                    Exit Sub
                                End If
                            End If
                        Loop
                    Next
                    MsgBox("Successfully Cancelled", vbOKOnly + vbInformation, "salestar connect")
                    ' Reloads using whatever filter controls are set at this moment.
                    getdata()
                    BindSearchResult()
                End If

            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, "salestar connect")
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
