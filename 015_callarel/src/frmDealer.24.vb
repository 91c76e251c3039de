' Tidies and guards the dealer form's input. Leave handlers title-case the address, city and state
' boxes, and TextChanged handlers track whether each box is empty. The dealer-network grid
' handlers keep the bNetDealer checkbox editable only for connection type 3. The currency section
' rewrites the account grid rows and the balance boxes for either the customer's currency or the
' base currency. These handlers share the form's mb/b flag fields, mdsAccounts, mdsDealer and
' cSession. Option Compare Text makes the string "<>" tests in cb_SelectedIndexChanged
' case-insensitive.
Option Compare Text

#Region "Imports"

Imports Calritro.View.Common
Imports salestar.View.Common.wsCustomerAPI
Imports salestar.View.Common.wsReportsAPI
Imports salestar.View.Common.wsTransactionsAPI

Imports System.IO.MemoryStream
Imports salestar.View.Sale
Imports Salestar.Common
Imports Calritro.View.Repair


#End Region

Partial Public Class frmDealer
    Inherits frmBase

#Region "variable Declarations"

#Region "Inventory formating"

#End Region

#End Region
#Region "Controls"

#End Region
#Region "text changed"

    ''' <summary>
    ''' Title-cases the box only when customer formatting is on, this line's validation flag is set
    ''' and the box was flagged empty by txtAddressLine3_TextChanged. Example: the box is cleared
    ''' (flag True), the user types "high street" and leaves, and the box becomes "High Street" with
    ''' the flag now False. Later edits that never empty the box are not re-cased.
    ''' TextInfo.ToTitleCase leaves all-uppercase words alone, so "high ST" becomes "High ST".
    ''' </summary>
    Private Sub txtAddressLine3_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine3.Leave
        Try
            If mbCustomerFormatting Then

                If bAddressLine3Validation Then
                    If bAddressline3FeildIsEmpty Then
                        txtAddressLine3.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine3.Text)
                        ' Together with the next line, this leaves the flag True only if the box
                        ' is still blank, so a later Leave retries the casing.
                        bAddressline3FeildIsEmpty = True
                        If txtAddressLine3.Text.Length > 0 Then bAddressline3FeildIsEmpty = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same flag-gated, one-time title-casing as txtAddressLine3_Leave, driven by
    ''' bAddressline4FeildIsEmpty, which txtAddressLine4_TextChanged sets.
    ''' </summary>
    Private Sub txtAddressLine4_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine4.Leave
        Try
            If mbCustomerFormatting Then

                If bAddressLine4Validation Then
                    If bAddressline4FeildIsEmpty Then
                        txtAddressLine4.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine4.Text)
                        bAddressline4FeildIsEmpty = True
                        If txtAddressLine4.Text.Length > 0 Then bAddressline4FeildIsEmpty = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine5_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine5.Leave
        Try
            If mbCustomerFormatting Then

                If bAddressLine5Validation Then
                    If bAddressline5FeildIsEmpty Then
                        txtAddressLine5.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine5.Text)
                        bAddressline5FeildIsEmpty = True
                        If txtAddressLine5.Text.Length > 0 Then bAddressline5FeildIsEmpty = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler; otherwise it follows the
    ''' same casing rules as the address-line handlers.
    ''' </summary>
    Private Sub txtCity_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If mbCustomerFormatting Then

                If bCityValidation Then
                    If bCityFeildIsEmpty Then
                        txtCity.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtCity.Text)
                        bCityFeildIsEmpty = True
                        If txtCity.Text.Length > 0 Then bCityFeildIsEmpty = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it applies the same one-time title-casing to the state box when
    ''' bStateFeildIsEmpty is set.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If mbCustomerFormatting Then

                If bStateValidation Then
                    If bStateFeildIsEmpty Then
                        txtState.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtState.Text)
                        bStateFeildIsEmpty = True
                        If txtState.Text.Length > 0 Then bStateFeildIsEmpty = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only ever sets the flag to True; it is cleared by the matching Leave handler. A box that is
    ''' never emptied therefore keeps whatever value the flag already had.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtFirstName.Text.Length > 0 Then bFirstNameFeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtLastName.Text.Length > 0 Then bLastNameFeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Like the other unbound TextChanged handlers here, this takes effect only when wired up with
    ''' AddHandler.
    ''' </summary>
    Private Sub txtAddressLine1_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtAddressLine1.Text.Length > 0 Then bAddressline1FeildIsEmpty = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine2_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtAddressLine2.Text.Length > 0 Then bAddressline2FeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Arms txtAddressLine3_Leave: clearing the box lets the next Leave title-case the new text.
    ''' </summary>
    Private Sub txtAddressLine3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine3.TextChanged
        Try
            If Not txtAddressLine3.Text.Length > 0 Then bAddressline3FeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine4_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine4.TextChanged
        Try
            If Not txtAddressLine4.Text.Length > 0 Then bAddressline4FeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtAddressLine5_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine5.TextChanged
        Try
            If Not txtAddressLine5.Text.Length > 0 Then bAddressline5FeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets bCityFeildIsEmpty, which txtCity_Leave checks before casing.
    ''' </summary>
    Private Sub txtCity_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtCity.Text.Length > 0 Then bCityFeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtState_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not txtState.Text.Length > 0 Then bStateFeildIsEmpty = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region
#Region "Dealer AccountDetails"

    ''' <summary>
    ''' For clicks in column 3, undoes a tick on the bNetDealer checkbox unless that row's
    ''' ConnectionTypeID is 3. A DBNull connection type leaves the click as it is. Header clicks
    ''' (RowIndex -1) are ignored.
    ''' </summary>
    Private Sub dgvDealerNetworks_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerNetworks.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex = 3 Then
                ' Reads the checkbox from CurrentRow, not from e.RowIndex. If the cell is not a
                ' checkbox cell, Cell is Nothing and the assignment below raises an error that the
                ' Catch shows.
                Dim Cell = TryCast(dgvDealerNetworks.CurrentRow.Cells("bNetDealer"), DataGridViewCheckBoxCell)

                If Not IsDBNull(dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value) Then
                    ' Late-bound comparison. Any type other than 3 forces the pending edit value
                    ' to False, so the box shows unticked.
                    If Not (dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value = 3) Then
                        Cell.EditingCellFormattedValue = False
                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Repeats the CellContentClick guard so a double click cannot tick the box for a connection
    ''' type other than 3.
    ''' </summary>
    Private Sub dgvDealerNetworks_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerNetworks.CellContentDoubleClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex = 3 Then
                Dim Cell = TryCast(dgvDealerNetworks.CurrentRow.Cells("bNetDealer"), DataGridViewCheckBoxCell)

                If Not IsDBNull(dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value) Then
                    If Not (dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value = 3) Then
                        Cell.EditingCellFormattedValue = False
                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Third copy of the same guard, covering double clicks anywhere in the cell rather than on its
    ''' content.
    ''' </summary>
    Private Sub dgvDealerNetworks_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerNetworks.CellDoubleClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex = 3 Then
                Dim Cell = TryCast(dgvDealerNetworks.CurrentRow.Cells("bNetDealer"), DataGridViewCheckBoxCell)

                If Not IsDBNull(dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value) Then
                    If Not (dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value = 3) Then
                        Cell.EditingCellFormattedValue = False
                    End If

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' The grid reuses its editing ComboBox across edits, so the handler is removed before it is
    ''' added. Otherwise each edit would attach cb_SelectedIndexChanged again and it would fire
    ''' several times.
    ''' </summary>
    Private Sub dgvDealerNetworks_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDealerNetworks.EditingControlShowing
        Try
            If dgvDealerNetworks.CurrentCell.ColumnIndex = 3 Then
                Dim cb As ComboBox = TryCast(e.Control, ComboBox)

                If (Not cb Is Nothing) Then
                    RemoveHandler cb.SelectedIndexChanged, New EventHandler(AddressOf cb_SelectedIndexChanged)
                    AddHandler cb.SelectedIndexChanged, New EventHandler(AddressOf cb_SelectedIndexChanged)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' When the column-3 combo changes, unlocks the row's bNetDealer checkbox for value 3. Any
    ''' other value makes it read-only and resets it to 0 (unticked).
    ''' </summary>
    Private Sub cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Try
            If dgvDealerNetworks.CurrentCell.ColumnIndex = 3 Then
                Dim Cell = TryCast(dgvDealerNetworks.CurrentRow.Cells("bNetDealer"), DataGridViewCheckBoxCell)

                ' Skips the transient values seen while the combo is binding, when SelectedValue
                ' stringifies to a type name instead of an ID.
                If DirectCast(sender, ComboBox).SelectedValue IsNot Nothing AndAlso DirectCast(sender, ComboBox).SelectedValue.ToString() <> "System.Data.DataRowView" AndAlso DirectCast(sender, ComboBox).SelectedValue.ToString() <> "Salestar.View.Common.wsUtilityAPI.ReferenceData" Then
                    If DirectCast(sender, ComboBox).SelectedValue = 3 Then
                        Cell.ReadOnly = False
                    Else
                        Cell.ReadOnly = True
                        Cell.Value = 0
                    End If

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' An empty handler still stops the grid from showing its default data-error dialog, so bad
    ''' cell values are silently ignored.
    ''' </summary>
    Private Sub dgvDealerNetworks_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDealerNetworks.DataError

    End Sub

#End Region
#Region "Currency Coversion"

    ''' <summary>
    ''' CheckedChanged fires both when the base radio is checked and when it is unchecked, so
    ''' switching either way reruns the conversion. It runs only while the currency group is
    ''' visible.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoCurrecyBase.CheckedChanged
        Try

            If grCurrency.Visible = True Then
                ConvertTOForienCurrency()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites every row of mdsAccounts.Tables(0) and the balance boxes for the currency chosen by
    ''' rdoCurrecyCustomer. Each pass copies from the stored source columns instead of converting
    ''' the displayed values, so repeated toggles do not compound. Errors are shown in a message
    ''' box, and rows already rewritten stay changed.
    ''' </summary>
    Public Sub ConvertTOForienCurrency()
        Dim Currecny As New CurrencyDetails
        Dim row As DataRow
        Try
            ' With no ds the method does nothing. If ds has no tables, the row loop is skipped but
            ' the symbols and boxes below are still set.
            If ds Is Nothing Then Exit Sub
            If ds.Tables.Count > 0 Then
                ' When the session currency equals the customer's currency, the method exits
                ' before touching rows, symbols, images or formats.
                If cSession.CurrencyID.Equals(CustomerCurrencyID) Then Exit Sub
                Dim dt As DataRow() = mdsAccounts.Tables(0).Select()
                For i As Integer = 0 To dt.Length - 1

                    row = dt(i)

                    If rdoCurrecyCustomer.Checked = True Then

                        ' Rows with PaymentTypeID -8 or -9 take credit and debit from the Base
                        ' columns and keep their OutstandingAmount. All other rows take all three
                        ' amounts from the FCR columns. Or evaluates both comparisons.
                        If row("PaymentTypeID") = -8 Or row("PaymentTypeID") = -9 Then
                            row("CreditAmount") = row("BaseCreditAmount")
                            row("DebitAmount") = row("BaseDebitAmount")

                        Else

                            row("CreditAmount") = row("FCRCreditAmount")
                            row("DebitAmount") = row("FCRDebitAmount")
                            row("OutstandingAmount") = row("FCROutstandingAmount")
                        End If
                    Else
                        ' In base mode, -8/-9 rows copy the FC columns unrounded, while other rows
                        ' take the WR columns rounded to 2 places (e.g. 12.345 gives 12.34 under
                        ' banker's rounding).
                        If row("PaymentTypeID") = -8 Or row("PaymentTypeID") = -9 Then
                            row("CreditAmount") = row("FCCreditAmount")
                            row("DebitAmount") = row("FCDebitAmount")


                        Else
                            row("CreditAmount") = Math.Round(row("WRCreditAmount"), 2)
                            row("DebitAmount") = Math.Round(row("WRDebitAmount"), 2)
                            row("OutstandingAmount") = Math.Round(row("WROutstandingAmount"), 2)
                        End If
                    End If
                Next
            End If


            If rdoCurrecyCustomer.Checked = True Then

                ' The customer-currency symbols get a trailing space and the base ones do not, so
                ' the same value displays as "€ 10.00" here and "€10.00" in base mode.
                txtPurchesLedgerBalance.Symbol = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " "
                txtSalesLedgerBalance.Symbol = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " "
                ' txtAccountBalance gets a new symbol but no new Amount in this method.
                txtAccountBalance.Symbol = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " "
                txtCreditLimt.Symbol = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " "

                txtSalesLedgerBalance.Amount = Math.Round(FCSalesLedgerBalance, 2)
                txtPurchesLedgerBalance.Amount = Math.Round(FCPurchLedgerBalance, 2)

                ' Val with & "" turns DBNull into 0, so a missing limit shows 0. Example: limit
                ' 1000 at ExchangeRate 0.85 shows 850, unrounded.
                txtCreditLimt.Amount = Val(mdsDealer.Tables("tblcustomer").Rows(0).Item("CreditLimit") & "") * (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).ExchangeRate


                ' The two buttons swap images to mark which currency is shown.
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click

                ' The symbol becomes a literal prefix in the custom numeric format, so 1234.5
                ' renders with the symbol, a space and 1234.50.
                dgvAccDetail.Columns("CreditAmount").DefaultCellStyle.Format = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " ##0.00"
                dgvAccDetail.Columns("DebitAmount").DefaultCellStyle.Format = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " ##0.00"
                dgvAccDetail.Columns("OutstandingAmount").DefaultCellStyle.Format = (CType((rdoCurrecyCustomer.Tag), CurrencyDetails)).Symbol & " ##0.00"
            Else

                txtPurchesLedgerBalance.Symbol = cSession.CurrencySymbol
                txtSalesLedgerBalance.Symbol = cSession.CurrencySymbol
                txtAccountBalance.Symbol = cSession.CurrencySymbol
                txtCreditLimt.Symbol = cSession.CurrencySymbol
                ' In base mode the stored credit limit is shown unconverted, with DBNull mapped to
                ' 0.
                txtCreditLimt.Amount = If(IsDBNull(mdsDealer.Tables("tblcustomer").Rows(0).Item("CreditLimit")), 0D, CDec(mdsDealer.Tables("tblcustomer").Rows(0).Item("CreditLimit")))
                txtSalesLedgerBalance.Amount = Math.Round(SalesLedgerBalance, 2)
                txtPurchesLedgerBalance.Amount = Math.Round(PurchLedgerBalance, 2)


                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click

                ' Unlike the customer branch, no space is put between symbol and digits.
                dgvAccDetail.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvAccDetail.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvAccDetail.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
