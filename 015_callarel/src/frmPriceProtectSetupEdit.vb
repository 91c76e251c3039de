' Adds or edits one price protection row for a supplier and product, working directly on the
' DataTable behind the owner form's details grid. Which mode runs depends only on the caption of
' btnOK, "Add" or "Edit", and Option Compare Text makes those caption checks case-insensitive. OK
' validates the amount and the date ranges and rejects a duplicate date combination before
' writing. Close and the edit path both turn a ProductPriceProtectionID of -5 on the current grid
' row back into DBNull.
Option Compare Text

Imports Calritro.View.Common

Public Class frmPriceProtectSetupEdit

    Private Sub frmPriceProtectSetupEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Default dates are set only in Add mode, so the pickers keep whatever values they were
        ' given before an edit opens.
        If btnOK.Text = "Add" Then
            dtpPurchasedTo.Value = Now.Date
            ' The purchase window defaults to one calendar month before today, running up to
            ' today.
            dtpPurchasedFrom.Value = DateAdd(DateInterval.Month, -1, Now.Date)
            dtpEffectiveFrom.Value = Now.Date
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' In Edit mode, closing without OK still resets an ID of -5 on the current row to DBNull,
        ' the same as a successful edit does.
        If btnOK.Text = "Edit" Then
            If CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow IsNot Nothing Then
                If CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductPriceProtectionID") = -5 Then
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductPriceProtectionID") = DBNull.Value
                End If
            End If
        End If
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' CDec throws on empty or non-numeric text, and the Catch below shows that error, so
            ' only a positive number gets past this check.
            If CDec(txtPriceDrop.Text) <= 0 Then
                MsgBox("please enter a valid value for price protection", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' The end of the effective range is compared only when its checkbox is ticked, because
            ' an unticked end date is stored as null.
            If dtpEffectiveFrom.Value > dtpEffectiveTo.Value AndAlso dtpEffectiveTo.Checked = True Then
                MsgBox("Effective from date is greater than effective to date", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If dtpPurchasedFrom.Value > dtpPurchasedTo.Value Then
                MsgBox("Purchased from date is greater than purchased to date", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' The form edits the owner's DataTable directly, so a row added here shows up in the
            ' grid immediately.
            Dim dtTemp As DataTable = CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.DataSource, DataTable)
            Dim drTemp As DataRow
            If btnOK.Text = "Add" Then
                ' Two filters are needed because an unticked end date is stored as DBNull, and an
                ' equality test never matches a null column.
                If dtpEffectiveTo.Checked = True Then
                    If dtTemp.Select("DatePurchaseFrom = '" & dtpPurchasedFrom.Value.Date & "' And DatePurchaseTo = '" & dtpPurchasedTo.Value.Date & "' And EffectiveDateFrom='" & dtpEffectiveFrom.Value.Date & "' And EffectiveDateTo='" & dtpEffectiveTo.Value.Date & "'").Length > 0 Then
                        MsgBox("Duplicate price protection entry", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                Else
                    If dtTemp.Select("DatePurchaseFrom = '" & dtpPurchasedFrom.Value.Date & "' And DatePurchaseTo = '" & dtpPurchasedTo.Value.Date & "' And EffectiveDateFrom='" & dtpEffectiveFrom.Value.Date & "' And EffectiveDateTo is null").Length > 0 Then
                        MsgBox("Duplicate price protection entry", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If
                ' The supplier and product come from the owner's combo boxes, not from this form.
                drTemp = CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.DataSource, DataTable).NewRow
                drTemp("SupplierID") = CType(SalestarOwner, frmPriceProtectSetup).cmbSupplier.SelectedValue
                drTemp("ProductID") = CType(SalestarOwner, frmPriceProtectSetup).cmbProduct.SelectedValue
                drTemp("EffectiveDateFrom") = dtpEffectiveFrom.Value.Date
                ' An unticked end date is stored as DBNull, which is what the "is null" duplicate
                ' filter above looks for.
                drTemp("EffectiveDateTo") = IIf(dtpEffectiveTo.Checked = True, dtpEffectiveTo.Value.Date, DBNull.Value)
                drTemp("DatePurchaseFrom") = dtpPurchasedFrom.Value.Date
                drTemp("DatePurchaseTo") = IIf(dtpPurchasedTo.Checked = True, dtpPurchasedTo.Value.Date, DBNull.Value)
                drTemp("Protection") = CDec(txtPriceDrop.Text)
                drTemp("Comment") = txtComments.Text
                drTemp("CountryID") = cSession.CountryID
                CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.DataSource, DataTable).Rows.Add(drTemp)

            ElseIf btnOK.Text = "Edit" Then

                Dim rowIdx As Integer
                ' rowIdx stays 0 when there is no current row, so the filter below then excludes
                ' only rows whose ID is null or 0.
                If CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow IsNot Nothing AndAlso CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductPriceProtectionID") IsNot Nothing Then
                    rowIdx = CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductPriceProtectionID")
                End If

                ' This filter skips the row being edited and maps a null end date to 01/01/1900 on
                ' both sides, so two rows without an end date compare equal. For example, editing
                ' the row with ID 12 with the end date unticked is rejected if any other row has
                ' the same three dates and a null EffectiveDateTo.
                If dtTemp.Select("isnull(ProductPriceProtectionID,0)<> " & rowIdx & "  And DatePurchaseFrom = '" & dtpPurchasedFrom.Value.Date & "' And DatePurchaseTo = '" & dtpPurchasedTo.Value.Date & "' And EffectiveDateFrom='" & dtpEffectiveFrom.Value.Date & "' And isnull(EffectiveDateTo,'01/01/1900')='" & IIf(dtpEffectiveTo.Checked = True, dtpEffectiveTo.Value.Date, DateTime.Parse("01/01/1900")) & "'").Length > 0 Then
                    MsgBox("Duplicate protection entry.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                ' A row whose ID is -5 has its ID cleared to DBNull and every field rewritten from
                ' the form.
                If CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.Cells("ProductPriceProtectionID").Value = -5 Then
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductPriceProtectionID") = DBNull.Value
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("Comment") = txtComments.Text
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("SupplierID") = CType(SalestarOwner, frmPriceProtectSetup).cmbSupplier.SelectedValue
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("ProductID") = CType(SalestarOwner, frmPriceProtectSetup).cmbProduct.SelectedValue

                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("EffectiveDateFrom") = dtpEffectiveFrom.Value.Date
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("EffectiveDateTo") = IIf(dtpEffectiveTo.Checked = True, dtpEffectiveTo.Value.Date, DBNull.Value)

                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("DatePurchaseFrom") = dtpPurchasedFrom.Value.Date
                    ' Unlike Add, this writes the picker value whether or not its checkbox is
                    ' ticked.
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("DatePurchaseTo") = dtpPurchasedTo.Value.Date

                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("Protection") = CDec(txtPriceDrop.Text)
                    CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.DataBoundItem, DataRowView).Row("CountryID") = cSession.CountryID
                Else
                    ' Any other row is found again by its ID, and only its Comment changes. Edits
                    ' made here to dates, amount, supplier or product are not written back.
                    Dim udrtemp() As DataRow = CType(CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.DataSource, DataTable).Select("ProductPriceProtectionID=" & CType(SalestarOwner, frmPriceProtectSetup).dgvDetails.CurrentRow.Cells("ProductPriceProtectionID").Value)
                    udrtemp(0)("Comment") = txtComments.Text
                End If
            End If
            ' The form closes only after a successful write. Every failed validation exits earlier
            ' with a message and leaves the form open.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
