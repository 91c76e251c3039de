' Lists dealers from a date search in dgvResults so payments can be picked and printed as BACS
' lists. BindResultsGrid binds the first table of dsSearchDate, limits and orders the columns,
' locks selection for dealers without bank details and marks bonstop rows in red; sorting runs it
' again. Ticks in Selected are committed as soon as they change, so the counts and reports see
' them. PrintList builds tblRemittanceList from rows that both have bank details and are ticked,
' while PrintPaymentList takes every grid row. Both feed a Crystal report shown modally in
' frmReportViewer.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.Reports
Imports Calritro.View.Common

Partial Public Class frmDealerPayments
    Inherits callarel.frmBase

#Region " Private Variables "

#End Region

#Region " Module "

    ''' <summary>
    ''' Needs dsSearchDate to hold at least one table; with nothing or no tables, the grid, label
    ''' and buttons are left as they are. Any error is shown in a message box and not raised.
    ''' </summary>
    Private Sub BindResultsGrid()
        Try
            If Not dsSearchDate Is Nothing Then
                If dsSearchDate.Tables.Count > 0 Then

                    If Not dsSearchDate.Tables(0) Is Nothing Then

                        dgvResults.DataSource = dsSearchDate.Tables(0)

                        ' Later code still reads bonstop, CustomerReference and the bank fields by
                        ' name, so those columns must stay in the grid's column set even though
                        ' they are not listed here.
                        ShowOnlyThisColumns(dgvResults, "Dealer", "Selected", "BankDtlExsist", "CurAccBal", "ToBePaid", "LastAccountStatementPrintDate")
                        ' Puts the bank flag before the dealer name.
                        dgvResults.Columns("Dealer").DisplayIndex = 2
                        dgvResults.Columns("BankDtlExsist").DisplayIndex = 1

                        For Each dgvr As DataGridViewRow In dgvResults.Rows
                            ' Only dealers with bank details can be ticked; for every other row
                            ' the Selected cell is made read-only.
                            If dgvr.Cells("BankDtlExsist").Value Then
                                dgvr.Cells("Selected").ReadOnly = False
                            Else
                                dgvr.Cells("Selected").ReadOnly = True
                            End If
                            ' For a bonstop row, the Dealer column has its link colour set to red
                            ' when it is a link cell, and every other column has its text colour
                            ' set to red.
                            If dgvr.Cells("bonstop").Value = True Then
                                For Each dgvc As DataGridViewColumn In dgvResults.Columns
                                    If dgvc.Name = "Dealer" Then
                                        If TypeOf dgvr.Cells("Dealer") Is DataGridViewLinkCell Then
                                            Dim LinkCell As DataGridViewLinkCell = dgvr.Cells("Dealer")
                                            LinkCell.LinkColor = Color.Red
                                        End If
                                    Else
                                        dgvr.Cells(dgvc.Name).Style.ForeColor = Color.Red
                                    End If
                                Next
                            End If
                        Next
                        ' Builds a label such as "12 Dealers / 3 Selected" in the translated
                        ' wording; the second figure comes from GridRowCount over the Selected
                        ' column.
                        lblMsg.Text = dgvResults.Rows.Count.ToString & " " & TranslateText("Dealers") & " / " & GridRowCount(dgvResults, "Selected", "|", True).ToString & " " & TranslateText("Selected")
                        ' The actions are enabled only after a bind has succeeded.
                        chkSelect.Enabled = True
                        btnPostBACSpayments.Enabled = True
                        tsPrintList.Enabled = True
                        btnPayUsingOtherMethods.Enabled = True
                    End If
                End If
            End If
        Catch e As Exception
            MessageBox.Show(e.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Events "

    Private Sub dgvResults_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.CurrentCellDirtyStateChanged
        Try
            ' A checkbox edit otherwise stays pending until the cell loses focus. Committing on
            ' each change makes the new Selected value visible at once to code that reads the
            ' grid.
            If dgvResults.Columns(dgvResults.CurrentCell.ColumnIndex).Name = "Selected" Then
                dgvResults.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted
        Try
            ' Sorting reorders the rows, so rebinding applies the per-row read-only state and red
            ' colouring again.
            BindResultsGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintList()
        Try
            Dim blnBankExsists As Boolean
            ' Stops at the first row with bank details; if there is none, the user is told and no
            ' report is built.
            For i As Int16 = 0 To dgvResults.Rows.Count - 1
                If dgvResults.Rows(i).Cells("BankDtlExsist").Value Then
                    blnBankExsists = True
                    Exit For
                End If
            Next
            If blnBankExsists = False Then
                MsgBox("There are no dealers with bank account.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim rpt As New rptBACSpaymentList
            ' The table is rebuilt on each call with the same six columns used in
            ' PrintPaymentList, and the shared field keeps the last table after the method ends.
            tblRemittanceList = New DataTable
            tblRemittanceList.Rows.Clear()
            tblRemittanceList.Columns.Clear()
            tblRemittanceList.Columns.Add("AccountNumber", GetType(String))
            tblRemittanceList.Columns.Add("DisplayName", GetType(String))
            tblRemittanceList.Columns.Add("BBMNumber", GetType(String))
            tblRemittanceList.Columns.Add("Amount", GetType(Double))
            tblRemittanceList.Columns.Add("Reference", GetType(String))
            tblRemittanceList.Columns.Add("BankSortCode", GetType(String))
            For Each dgvr As DataGridViewRow In dgvResults.Rows
                ' Only rows that both have bank details and are ticked are listed.
                If dgvr.Cells("BankDtlExsist").Value And dgvr.Cells("Selected").Value Then
                    Dim drRpt As DataRow = tblRemittanceList.NewRow()
                    drRpt.Item("Reference") = dgvr.Cells("CustomerReference").Value
                    drRpt.Item("DisplayName") = dgvr.Cells("Dealer").Value
                    ' Format rounds to two decimals, and the Double column converts the text back;
                    ' for example, 12.346 becomes "12.35" and then 12.35.
                    drRpt.Item("Amount") = Format(dgvr.Cells("ToBePaid").Value, "#.00")
                    drRpt.Item("AccountNumber") = dgvr.Cells("AccountNumber").Value
                    drRpt.Item("BBMNumber") = dgvr.Cells("BBMNumber").Value
                    drRpt.Item("BankSortCode") = dgvr.Cells("BankSortCode").Value
                    tblRemittanceList.Rows.Add(drRpt)
                End If
            Next
            rpt.SetDataSource(tblRemittanceList)
            rpt.SetParameterValue("Currency", cSession.CurrencySymbol)
            Dim frmRpt As New frmReportViewer
            ' The report is shown only when at least one ticked, bank-ready row reached the table;
            ' otherwise the user is asked to select payments.
            If dgvResults.RowCount > 0 And tblRemittanceList.Rows.Count > 0 Then
                rpt.SetParameterValue("CompanyName", strCompanyName)
                rpt.SetParameterValue("CompanyAddr", sReportAddress)
                rpt.SetParameterValue("CompanyRegistration", strRegistration)
                rpt.SetParameterValue("PrintedEmployee", cSession.UserName)
                frmRpt.crvReport.ReportSource = rpt
                frmRpt.ShowDialog()
            Else
                MessageBox.Show("Please select one or more payments to view BACS payment list", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' The viewer and report are released after the modal dialog closes, on both branches.
            frmRpt.Dispose()
            rpt.Close()
            rpt.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike PrintList, every grid row goes into the table whatever its Selected or bank state,
    ''' and the report is shown even when the grid is empty.
    ''' </summary>
    Private Sub PrintPaymentList()
        Try
            Dim rpt As New crptBACSprintPaymentList
            tblRemittanceList = New DataTable
            tblRemittanceList.Rows.Clear()
            tblRemittanceList.Columns.Clear()
            tblRemittanceList.Columns.Add("AccountNumber", GetType(String))
            tblRemittanceList.Columns.Add("DisplayName", GetType(String))
            tblRemittanceList.Columns.Add("BBMNumber", GetType(String))
            tblRemittanceList.Columns.Add("Amount", GetType(Double))
            tblRemittanceList.Columns.Add("Reference", GetType(String))
            tblRemittanceList.Columns.Add("BankSortCode", GetType(String))
            For Each dgvr As DataGridViewRow In dgvResults.Rows
                Dim drRpt As DataRow = tblRemittanceList.NewRow()
                drRpt.Item("Reference") = dgvr.Cells("CustomerReference").Value
                drRpt.Item("DisplayName") = dgvr.Cells("Dealer").Value
                ' The amount is rounded to two decimals in the same way as in PrintList.
                drRpt.Item("Amount") = Format(dgvr.Cells("ToBePaid").Value, "#.00")
                drRpt.Item("AccountNumber") = dgvr.Cells("AccountNumber").Value
                drRpt.Item("BBMNumber") = dgvr.Cells("BBMNumber").Value
                drRpt.Item("BankSortCode") = dgvr.Cells("BankSortCode").Value
                tblRemittanceList.Rows.Add(drRpt)
            Next
            rpt.SetDataSource(tblRemittanceList)
            rpt.SetParameterValue("Currency", cSession.CurrencySymbol)
            Dim frmRpt As New frmReportViewer
            rpt.SetParameterValue("CompanyName", strCompanyName)
            rpt.SetParameterValue("CompanyAddr", sReportAddress)
            rpt.SetParameterValue("CompanyRegistration", strRegistration)
            rpt.SetParameterValue("PrintedEmployee", cSession.UserName)
            frmRpt.crvReport.ReportSource = rpt
            frmRpt.ShowDialog()
            frmRpt.Dispose()
            rpt.Close()
            rpt.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmiPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPrintList.Click
        PrintList()
    End Sub

    Private Sub tsmiPrintPaymentList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPrintPaymentList.Click
        PrintPaymentList()
    End Sub

    ''' <summary>
    ''' Clicking the split button itself prints the same list as the tsmiPrintList menu item.
    ''' </summary>
    Private Sub tssPrintList_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tssPrintList.ButtonClick
        PrintList()
    End Sub

#End Region

End Class
