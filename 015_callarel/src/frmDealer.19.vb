' Loads a dealer's sale order history into a grid with net sales and gross profit totals, and runs
' the stop action for the dealer. LoadOrderDetails rebuilds the grid columns, fetches the dealer's
' orders for the chosen date range, adds a computed NetTotal column, sums the totals and binds a
' view filtered by status. The stop handler checks user rights only when an existing stop is being
' removed, then shows the stop form, and saves only if that form was not cancelled and a note
' exists.
Option Compare Text

#Region " Imports directives "

Imports Calritro.View.Common
Imports Calritro.Shared
Imports Calritro.Objects
Imports System.Net.Mail
Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports System.Web.HttpUtility
Imports Calritro.View.UserControls

#End Region

Partial Public Class frmDealer
    Inherits frmBase

#Region "Variables"

#End Region

    Private Sub CreateOrderHistoryGridColumnStyle(Optional ByVal IsEditable As Boolean = False)
        Try

            ' AutoGenerateColumns is off, so only the columns added below are shown; fetched
            ' columns such as NetTotal and TotalAmount stay hidden.
            With dgvOrderHistory
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False

                With .Columns
                    ' Clearing first stops the columns from doubling, since each history load
                    ' calls this again.
                    .Clear()
                    'Columns 
                    .Add(AddDataGridViewColumn("Sale Date", "Saledate", 120, DataGridViewContentAlignment.MiddleLeft))
                    .Add(AddDataGridViewColumn("Sale Order Reference", "saleorderref", 110, DataGridViewContentAlignment.MiddleLeft))
                    .Add(AddDataGridViewColumn("Total Discount", "TDiscount", 75, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "##0.#0", , , , , , , , , , False))
                    .Add(AddDataGridViewColumn("Total " & sVATText, "TotalTax", 75, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "##0.#0", , , , , , , , , , False))
                    .Add(AddDataGridViewColumn("GP", "ApprovedGPnew", 75, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "##0.#0", , , , , , , , , , , , ))
                    .Add(AddDataGridViewColumn("Net Amount", "OrderTotal", 135, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "##0.#0", , , , , , , , , , , , ))
                    .Add(AddDataGridViewColumn("Status", "SaleOrderStatusName", 75, DataGridViewContentAlignment.MiddleLeft, , , cSession.CurrencySymbol & "##0.#0"))
                    .Add(AddDataGridViewColumn("Note", "Note", 150, DataGridViewContentAlignment.MiddleLeft))
                    ' These zero-width columns carry the order, channel and return IDs with each
                    ' row.
                    .Add(AddDataGridViewColumn("", "SaleorderID", 0, DataGridViewContentAlignment.MiddleLeft, , , , , , , , , , , , , False))
                    .Add(AddDataGridViewColumn("", "ChannelID", 0, DataGridViewContentAlignment.MiddleLeft, , , , , , , , , , , , , False))
                    .Add(AddDataGridViewColumn("", "DealerReturnID", 0, DataGridViewContentAlignment.MiddleLeft, , , , , , , , , , , , , False))
                End With

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadOrderDetails()
        Dim netSales As Double
        Dim GrossProfit As Double
        Dim dv As DataView
        Try
            CreateOrderHistoryGridColumnStyle()
            ' Columns are built before this exit, so with no dealer (ID 0) the grid keeps its
            ' headers but no data source is set.
            If miDealerID = 0 Then Exit Sub

            ' Each date bound is the picker value formatted MMM/dd/yyyy when its check box is
            ' ticked; otherwise 01/01/1800 is sent.
            mdsOrderDetails = oWS.SaleOrderListByDealer(0, miDealerID, _
                        IIf(dtpOHistoryStart.Checked, Format(dtpOHistoryStart.Value, "MMM/dd/yyyy"), "01/01/1800"), _
                        IIf(dtpOHistoryEnd.Checked, Format(dtpOHistoryEnd.Value, "MMM/dd/yyyy"), "01/01/1800"), cSession.DealerCode)

            Dim dr As DataRow
            mdsOrderDetails.Tables(0).Columns.Add("NetTotal")

            For Each dr In mdsOrderDetails.Tables(0).Rows
                ' Val turns null or blank fields into 0, so for TotalAmount 120, TotalTax 20 and
                ' TotalDiscount 5, NetTotal is 105. Only rows with a non-null TotalAmount add to
                ' net sales.
                dr("NetTotal") = Val(dr.Item("TotalAmount").ToString) - Val(dr.Item("TotalTax").ToString) + Val(dr.Item("TotalDiscount").ToString)
                If Not IsDBNull(dr.Item("TotalAmount")) Then netSales += dr("NetTotal")
                If Not IsDBNull(dr.Item("ApprovedGPNEw")) Then
                    GrossProfit += dr("ApprovedGPNEw")

                End If
            Next
            ' With "#.00", a zero total shows as ".00".
            txtTotalSales1.Amount = Format(netSales, "#.00")
            txtGP.Text = Format(GrossProfit, "#.00")


            dv = mdsOrderDetails.Tables(0).DefaultView
            ' Status 0 means no filter. The totals above are summed before this filter, so they
            ' cover every status, not just the rows shown.
            If CboStatus.SelectedValue <> 0 Then
                dv.RowFilter = "SaleOrderStatusID = " & CboStatus.SelectedValue
            End If

            dgvOrderHistory.DataSource = dv
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOrderHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderHistory.Click
        LoadOrderDetails()
    End Sub

    Private Sub tsButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bIsUserAuthorised As Boolean

        ' Only removing an existing stop needs the RemoveStop right; placing a new stop goes
        ' straight to the stop form.
        If Onstop = True Then


            bIsUserAuthorised = frmUserRightsValidate.VerifyUserRight(frmUserRightsValidate.EnumUserRight.RemoveStop, _
                clsSharedVariables.EnumButtonActions.Delete, cSession.LogedInEmployeeID, True)

            If bIsUserAuthorised = True Then
                ShowStopForm()
                ' bCancelOnStop is read after the stop form returns, and nothing is saved if it is
                ' True.
                If bCancelOnStop = False Then UpdateStopStatus()
            Else
                MsgBox("You don't have rights to remove stop", MsgBoxStyle.Information, "calritro connect")
            End If

        Else

            ShowStopForm()

            If bCancelOnStop = False Then UpdateStopStatus()

        End If
    End Sub

    Private Sub UpdateStopStatus()

        ' Saving needs a note that is not blank after trimming.
        If Note.Trim() <> "" Then
            ' The flag is True only while SaveData runs, so the save can tell that the stop button
            ' started it.
            TriggeredByStopButton = True
            SaveData(False)
            TriggeredByStopButton = False
        Else
            MsgBox("Please insert a note to proceed with stop.", MsgBoxStyle.Information, "calritro connect")
        End If
        TriggeredByStopButton = False
    End Sub

    Private Sub ToolStripDropDownButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The history list opens modeless for the current dealer, with this form set as its owner.
        Dim frm As New frmDealerHistoryList
        frm.CalritroOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.DealerID = miDealerID
        frm.Show()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub


End Class
