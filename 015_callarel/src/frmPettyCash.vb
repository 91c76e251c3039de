' Lists a shift's petty cash entries in a grid, keeps a running total, and lets the user add,
' delete and print selected entries. ShowPettyCash is the entry point: it sets the shift and the
' shift-end flag, then builds the column styles, then loads data, and hands the total back by
' reference after the dialog closes. The flag must be set before both steps because each reads it.
' The dataset loaded from oWS is shared by every method, so the total, the print selection and any
' save all depend on that load having succeeded.
Option Compare Text
Imports Calritro.View.Common
Public Class frmPettyCash
    Inherits callarel.frmBase
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Shift whose entries are loaded and stamped onto rows; btnAddPettyCash_Click declares a local
    ''' of the same name that hides this field.
    ''' </summary>
    Private ShiftID As Integer
    Private mdsPettyCash As DataSet
    Private mdvPettyCash As DataView
    ''' <summary>
    ''' When True, the Selected and date columns, the printed-on box and the print button are all
    ''' left out.
    ''' </summary>
    Private IsCallFromShiftEnd As Boolean ' This property will set as true when call form shift end
    ''' <summary>
    ''' _TotAMT is replaced with the grid total on close unless that total exceeds 999,999,999.99,
    ''' in which case the caller's value is restored. For example, with 100 passed in and
    ''' 1,000,000,000 entered, the caller still gets 100.
    ''' </summary>
    Public Shared Sub ShowPettyCash(ByVal _ShiftID As Integer, ByRef _TotAMT As Decimal, ByVal _Top As Integer, ByVal _Left As Integer, Optional ByVal _IsCallFromShiftEnd As Boolean = False)
        Dim f As New frmPettyCash
        Try
            With f
                .Top = _Top
                .Left = _Left
                .ShiftID = _ShiftID
                .txtWorkST.Text = cSession.LogedInWorkstationReference
                .txtUser.Text = cSession.UserFullName
                .IsCallFromShiftEnd = _IsCallFromShiftEnd
                .CreateGridColumnStyle()
                .LoadData()
            End With
            f.ShowDialog()
            ' Keep the incoming value so it can be put back if the new total is out of range.
            Dim Amt As Decimal = _TotAMT
            _TotAMT = f.GetTotalAMT
            If CDbl(_TotAMT) > 999999999.99 Then
                f.ShowWarning("Total amount cannot exceed " & cSession.CurrencySymbol & "999,999,999.99")
                _TotAMT = Amt
            Else
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Callers shown here ignore the OK/Cancel result; DefaultDesktopOnly shows the box on the
    ''' default desktop rather than owned by this form.
    ''' </summary>
    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    ''' <summary>
    ''' Column styles bind by column name to tblShiftPettyCash. The Selected checkbox column is
    ''' styled only in the same case where LoadData adds that column.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Dim TS As New DataGridTableStyle
        mCommon.GridStyling(grdDetail, "Note details", TS, "tblShiftPettyCash")

        With TS.GridColumnStyles
            If IsCallFromShiftEnd = False Then
                .Add(mCommon.AddGridColumnStyle("", "Selected", 25, HorizontalAlignment.Left, False, mCommon.GridColumnType.BoolColumn))
                .Add(mCommon.AddGridColumnStyle("Issued/Returned On", "PrintedOnDate", 130, HorizontalAlignment.Left))
            End If
            .Add(mCommon.AddGridColumnStyle("Petty Cash Outlay", "Description", 200, HorizontalAlignment.Left))
            .Add(mCommon.AddGridColumnStyle("Amount.", "Amount", 80, HorizontalAlignment.Right, , , "#0.00"))
        End With
        grdDetail.TableStyles.Add(TS)
    End Sub

    Private Sub LoadData()
        Try
            ' Later methods reach this table by the name tblShiftPettyCash, so the service's first
            ' table is expected to carry that name.
            mdsPettyCash = oWS.ShiftPettyCashList(ShiftID, cSession.DealerCode)
            If IsCallFromShiftEnd Then
                txtPrintedOn.Visible = False : lblPrintedOn.Visible = False : btnPrint.Visible = False
            Else
                txtPrintedOn.Text = CStr(Date.Now) 'set printed on date 
                ' Selected is a grid-only column that exists for picking rows to print.
                mdsPettyCash.Tables(0).Columns.Add(New DataColumn("Selected", Type.GetType("System.Boolean"))) 'add selected checkbox column to grid dataset 
                For Each drow As DataRow In mdsPettyCash.Tables(0).Rows 'initialize defautl value to False
                    drow("Selected") = False
                Next
                ' AcceptChanges keeps the False defaults from marking every row Modified, which
                ' would otherwise make GetChanges send them all on save.
                mdsPettyCash.Tables(0).AcceptChanges()
            End If
            mdvPettyCash = mdsPettyCash.Tables(0).DefaultView
            With mdvPettyCash
                ' New rows cannot be added through the grid itself; btnAdd adds them to the table
                ' directly.
                .AllowNew = False
                .AllowDelete = True
                .AllowEdit = True
            End With
            grdDetail.DataSource = mdvPettyCash

            ' With this format, 1234.5 shows as "1,234.50".
            txtTotal.Text = Format(GetTotalAMT(), "##,##0.00")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    Private Sub NewShiftPettyCash()
        Try
            ' The new row takes column defaults and stays in the Added state until saved.
            Dim drow As DataRow = mdsPettyCash.Tables("tblShiftPettyCash").NewRow
            mdsPettyCash.Tables("tblShiftPettyCash").Rows.Add(drow)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checks each added or modified amount against ±999,999,999.99, stamps the shift and the
    ''' employee, then sends only the changed rows. It returns False on a range failure, and on an
    ''' exception it also ends with the default False.
    ''' </summary>
    Private Function SaveShiftPettyCash() As Boolean
        Try
            For Each drow As DataRow In mdsPettyCash.Tables("tblShiftPettyCash").Rows
                With drow
                    ' Deleted rows are skipped here but are still included by GetChanges, so
                    ' deletions reach ShiftPettyCashSave.
                    If .RowState = DataRowState.Added Or .RowState = DataRowState.Modified Then
                        If Not IsDBNull(.Item("Amount")) Then
                            If CDbl(CDec(.Item("Amount"))) > 999999999.99 Or CDbl(CDec(.Item("Amount"))) < (-999999999.99) Then 'max value check
                                ShowWarning("Amount cannot exceed " & cSession.CurrencySymbol & "999,999,999.99")
                                Return False 'must return to prevent saving of the datset
                            End If
                        End If
                        ' Rows are stamped even when unchanged by the user, because only Added or
                        ' Modified rows reach this line.
                        .Item("ShiftID") = ShiftID
                        If .RowState = DataRowState.Added Then
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ElseIf .RowState = DataRowState.Modified Then
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                    End If
                End With
            Next
            Dim dtChanged As DataSet = mdsPettyCash.GetChanges
            If dtChanged IsNot Nothing Then
                oWS.ShiftPettyCashSave(dtChanged, cSession.DealerCode)
            End If
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    Public Function GetTotalAMT() As Decimal
        Dim TotalAMT As Decimal = 0.0
        For Each drow As DataRow In mdsPettyCash.Tables("tblShiftPettyCash").Rows
            ' Reading a field of a Deleted row throws, so those rows must be skipped. For amounts
            ' 10, DBNull and a deleted 5, the total is 10.
            If drow.RowState <> DataRowState.Deleted Then 'do not include deleted rows
                If Not IsDBNull(drow.Item("Amount")) Then TotalAMT += CDec(drow.Item("Amount"))
            End If
        Next
        Return TotalAMT
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        txtTotal.Text = Format(GetTotalAMT(), "##,##0.00")
        NewShiftPettyCash()
        ' Moves the grid focus to the row after the current one, where the row just appended is
        ' expected to appear.
        grdDetail.CurrentCell = New DataGridCell((grdDetail.CurrentRowIndex + 1), 0)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim CurMgr As BindingManagerBase = BindingContext.Item(grdDetail.DataSource)
        ' Position is -1 when the view has no rows, so nothing is removed.
        If CurMgr.Position > -1 Then
            ' A loaded row becomes Deleted and drops out of the view; a row added in this session
            ' is removed outright.
            CurMgr.RemoveAt(CurMgr.Position)
            txtTotal.Text = Format(GetTotalAMT(), "##,##0.00")
        End If
    End Sub

    Private Sub grdDetail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdDetail.Validating
        ' Refreshing on validate and on leave makes the total pick up amounts just typed into the
        ' grid.
        txtTotal.Text = Format(GetTotalAMT(), "##,##0.00")
    End Sub

    Private Sub grdDetail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.Leave
        txtTotal.Text = Format(GetTotalAMT(), "##,##0.00")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The Selected column exists here because the print button is hidden in shift-end mode,
        ' which is the only mode without that column.
        Dim drows() As DataRow = mdsPettyCash.Tables("tblShiftPettyCash").Select("Selected=True")
        If drows.Length > 0 Then
            Dim dsReturn As New DataSet
            ' Merge copies the chosen rows into a separate dataset, so the grid's data is not
            ' handed to the printer.
            dsReturn.Merge(drows)
            PrintPettyCash(dsReturn)
        End If
    End Sub

    Private Sub PrintPettyCash(ByVal dsPettCash As DataSet)
        ' The setting checked depends on the mode: the receipt printer name for normal printing,
        ' or the COM port for direct printing. Either way the user may open frmSystem, and
        ' printing goes ahead afterwards whatever they choose.
        If cSession.bIsDirectPrinting = False Then
            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Dim f As New frmSystem
                    f.CalritroOwner = Me
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        Else
            If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Dim f As New frmSystem
                    f.CalritroOwner = Me
                    f.ShowDialog()
                    f.Dispose()
                    If cSession.bIsDirectPrinting = False AndAlso cSession.ReceiptPrinter.Trim = "" Then
                    ElseIf cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                    End If
                End If
            End If
        End If
        ' Printing uses the printed-on text captured when the data was loaded.
        PrintPettyCashVoucher(True, , dsPettCash, Nothing, , txtPrintedOn.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddPettyCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPettyCash.Click
        Dim TotalAmt As Double = 0
        Me.Cursor = Cursors.WaitCursor

        Dim bLastShift As Boolean = False
        Dim ShiftID As Integer = Nothing


        If frmMain.mdsShift.Tables("tblLastShift").Rows.Count > 0 = True Then
            bLastShift = True
        End If

        ' Falls back to -1 when there is no current shift; IIf evaluates both branches, so
        ' cSession.ShiftID(False) is read twice.
        ShiftID = CInt(IIf(cSession.ShiftID(False) > 0, cSession.ShiftID(False), -1))


        ' TotalAmt is passed but not used after the call.
        Dim ShiftPettyCash As DialogResult = frmPettyCashAdd.ShowPettyCash(ShiftID, TotalAmt, 0, 0)

        ' The list reloads only when a last shift exists and the add dialog returned OK.
        If bLastShift = True And ShiftPettyCash = DialogResult.OK Then
            If frmMain.mdsShift IsNot Nothing Then
                Try
                Catch ex As Exception
                    MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
            LoadData()
        End If


        Me.Cursor = Cursors.Default
    End Sub

End Class
