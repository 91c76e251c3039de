' Lets the user bank a site's outstanding takings in one pass. Load fetches the shifts data set
' and the cheque data set from the web service. It also makes sure a denomination table exists,
' binds the grid and shows the ticked-cheque summary. The Count Cash, Cheques and Vouchers buttons
' open modal child dialogs owned by this form; after Cheques or Vouchers the summary is
' recalculated. Bank sends both data sets and the cash amount in one call, then resets the amount
' and reruns Load to fetch what is still outstanding.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Banking: the site's shifts whose takings are still to be banked (wsMain.ShiftToBeBanked), the
''' cash counted to bank by denomination (frmShiftCash for banking: gdsCurrency, total in
''' txtBankCash), the cheques ticked to bank (frmShiftCheque for banking: gdsShiftCheque from
''' wsMain.ChequeToBeBanked) and its gift vouchers (frmShiftVoucher for banking). Bank sends them
''' with the site (wsMain.UpdateBanking) and lists the shifts still to bank. The main window's
''' Banking button opens it.
''' </summary>
Public Class frmBanking
    Inherits frmBase

    ''' <summary>The shifts to bank and the currency denominations (tblCurrencyDenomination) counted.</summary>
    Public gdsCurrency As DataSet
    ''' <summary>The cheques to bank (tblShiftChequeDetail, ticked IsBanked).</summary>
    Public gdsShiftCheque As DataSet

    Friend WithEvents dgvShifts As DataGridView
    Friend WithEvents lblBankCash As Label
    Friend WithEvents txtBankCash As TextBox
    Friend WithEvents btnCountCash As Button
    Friend WithEvents lblCheques As Label
    Friend WithEvents btnCheques As Button
    Friend WithEvents btnVouchers As Button
    Friend WithEvents btnBank As Button
    Friend WithEvents btnClose As Button

    ''' <summary>
    ''' Layout is built in code: the grid stretches with the window, the cash and cheque rows stay
    ''' at the bottom left, and Bank and Close stay at the bottom right.
    ''' </summary>
    Public Sub New()
        Name = "frmBanking"
        Text = "salestar connect - " & mCommon.TranslateText("banking")
        ClientSize = New Size(620, 400)
        ' No add row, so the bound shifts table never gains an empty row from the grid.
        dgvShifts = New DataGridView With {.Name = "dgvShifts", .Location = New Point(12, 12), .Size = New Size(596, 260), .ReadOnly = True, .AllowUserToAddRows = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        lblBankCash = New Label With {.Text = mCommon.TranslateText("Cash to bank:"), .Location = New Point(12, 287), .AutoSize = True, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        ' Read-only and starting at "0"; Bank converts this text with CDec and sets it back to "0"
        ' after a successful bank.
        txtBankCash = New TextBox With {.Name = "txtBankCash", .Location = New Point(120, 284), .Width = 120, .ReadOnly = True, .Text = "0", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnCountCash = New Button With {.Name = "btnCountCash", .Text = mCommon.TranslateText("Count Cash"), .Location = New Point(250, 282), .Width = 110, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        ' Has no text of its own; ShowCheques writes the count and total here.
        lblCheques = New Label With {.Name = "lblCheques", .Location = New Point(12, 322), .AutoSize = True, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnCheques = New Button With {.Name = "btnCheques", .Text = mCommon.TranslateText("Cheques"), .Location = New Point(250, 317), .Width = 110, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnVouchers = New Button With {.Name = "btnVouchers", .Text = mCommon.TranslateText("Vouchers"), .Location = New Point(370, 317), .Width = 110, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnBank = New Button With {.Name = "btnBank", .Text = mCommon.TranslateText("Bank"), .Location = New Point(402, 360), .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(508, 360), .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {dgvShifts, lblBankCash, txtBankCash, btnCountCash, lblCheques, btnCheques, btnVouchers, btnBank, btnClose})
    End Sub

    ''' <summary>
    ''' Runs when the form first shows and again from btnBank_Click, so each run replaces both data
    ''' sets rather than merging into them.
    ''' </summary>
    Private Sub frmBanking_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            gdsCurrency = Common.oWS.ShiftToBeBanked(cSession.LogedInSiteID, False, cSession.DealerCode)
            ' When the service result has no denomination table, an empty one with these five
            ' columns is added, so gdsCurrency always carries tblCurrencyDenomination when it is
            ' sent by Bank.
            If Not gdsCurrency.Tables.Contains("tblCurrencyDenomination") Then
                Dim dtDenomination As DataTable = gdsCurrency.Tables.Add("tblCurrencyDenomination")
                dtDenomination.Columns.Add("Name", GetType(String))
                dtDenomination.Columns.Add("DenominationValue", GetType(Decimal))
                dtDenomination.Columns.Add("QuantityCounted", GetType(Integer))
                dtDenomination.Columns.Add("IsNote", GetType(Boolean))
                dtDenomination.Columns.Add("IsCoin", GetType(Boolean))
            End If
            gdsShiftCheque = Common.oWS.ChequeToBeBanked(cSession.LogedInSiteID, cSession.DealerCode)
            mCommon.GridStyling(dgvShifts)
            ' If the result held no tables, the table added above is Tables(0); the grid then
            ' keeps whatever it was bound to before instead of showing the denomination table.
            If gdsCurrency.Tables.Count > 0 AndAlso gdsCurrency.Tables(0).TableName <> "tblCurrencyDenomination" Then dgvShifts.DataSource = gdsCurrency.Tables(0)
            ShowCheques()
        Catch ex As Exception
            ' A failure in either fetch or in binding only shows a message; the fields keep
            ' whatever was assigned before the failure.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The number and total of the cheques ticked to bank.</summary>
    Private Sub ShowCheques()
        ' Counts the ticked rows of the cheque set's first table and sums their Amount. For
        ' example, rows with IsBanked True/False/DBNull and Amounts 25.50/10/4 give 1 cheque and
        ' 25.50. Val on Amount & "" turns a DBNull amount into 0, and a missing Amount column
        ' counts the cheque but adds nothing.
        Dim iCount As Integer
        Dim dTotal As Decimal
        ' With no data set, no table or no IsBanked column, the label shows 0 cheques and 0.00.
        If gdsShiftCheque IsNot Nothing AndAlso gdsShiftCheque.Tables.Count > 0 AndAlso gdsShiftCheque.Tables(0).Columns.Contains("IsBanked") Then
            For Each dr As DataRow In gdsShiftCheque.Tables(0).Rows
                If Not IsDBNull(dr("IsBanked")) AndAlso CBool(dr("IsBanked")) Then
                    iCount += 1
                    If dr.Table.Columns.Contains("Amount") Then dTotal += CDec(Val(dr("Amount") & ""))
                End If
            Next
        End If
        lblCheques.Text = mCommon.TranslateText("Cheques to bank:") & " " & iCount & " (" & cSession.CurrencySymbol & Format(dTotal, "0.00") & ")"
    End Sub

    ''' <summary>
    ''' ShowDialog does not dispose the form it shows, so the dialog is disposed here once it
    ''' closes.
    ''' </summary>
    Private Sub btnCountCash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCountCash.Click
        Dim frm As New frmShiftCash
        frm.ForBanking = True
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' One handler serves both buttons; sender picks the dialog, and both are typed as frmBase so
    ''' the owner and position settings are shared.
    ''' </summary>
    Private Sub btnCheques_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheques.Click, btnVouchers.Click
        Dim frm As frmBase
        If sender Is btnVouchers Then frm = New frmShiftVoucher With {.ForBanking = True} Else frm = New frmShiftCheque With {.ForBanking = True}
        frm.CalritroOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
        ' Recomputed after either dialog so the label matches the IsBanked values as they stand
        ' now.
        ShowCheques()
    End Sub

    ''' <summary>Banks the counted cash and the ticked cheques and vouchers of the listed shifts, then lists those still to bank.</summary>
    Private Sub btnBank_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBank.Click
        Try
            ' The cash amount comes from the text box; a non-numeric text makes CDec throw, which
            ' is caught below like a service failure.
            Common.oWS.UpdateBanking(gdsCurrency, gdsShiftCheque, CDec(txtBankCash.Text), cSession.LogedInSiteID, cSession.DealerCode)
            ' Reset and reload happen only when the update returns without an exception, so a
            ' failed bank leaves the amount and data in place to retry.
            txtBankCash.Text = "0"
            ' Calls the Load handler directly to fetch the shifts and cheques still to bank.
            frmBanking_Load(Me, EventArgs.Empty)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
