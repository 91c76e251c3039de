' Code-behind for part of a sale connection wizard. It keeps the connection count at one or more
' and switches the form between manual and integrated credit checks. When another address is
' picked, it loads that address into the customer panel and runs the credit check again. It drives
' proof entry: proof type narrows the category list, category builds the field grid, and typed
' values are checked. It also copies a ported number into the phone fields. The handlers share
' form state such as bCheckStatus, iProofID, dsProofField and dsProofFieldValue, so clearing
' iProofID in one handler changes how the next one builds the grid.
Option Compare Text
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Calritro.View.UserControls

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase
    Private Sub txtNumberOfConnectionsRequired_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberOfConnectionsRequired.TextChanged
        ' Setting Text here raises TextChanged again; the nested call sees "1" and stops, so the
        ' field is never left blank.
        If txtNumberOfConnectionsRequired.Text.Trim = "" Then txtNumberOfConnectionsRequired.Text = "1"
        ' Val reads leading digits only: "0" and "abc" give 0 and become "1", while "3x" gives 3
        ' and is kept as typed.
        If Val(txtNumberOfConnectionsRequired.Text) = 0 Then
            txtNumberOfConnectionsRequired.Text = "1"
        Else
        End If

    End Sub
    ''' <summary>
    ''' Toggles between manual credit entry and the integrated credit check, guided by bCheckStatus,
    ''' bchkManualCreditCheckWithoutConnect, bIsManualSale and bIsEditConnection. Every path that
    ''' doesn't throw ends by disabling the tariff options and services tabs.
    ''' </summary>
    Private Sub chkManualCreditCheckWithoutConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
           
            If bIsEditModeLoad = False Then
                ' Outside edit-mode loading, integrated mode is restored only when the check is
                ' already active, the sale is not manual and the without-connect flag is off.
                If bCheckStatus = True And bchkManualCreditCheckWithoutConnect = False And bIsManualSale = False Then
                    bCheckStatus = True
                    mbooIsManualCreditCheck = False
                    chkRegisterConAuto.Checked = True
                    chkRegisterConAuto.Enabled = True
                    EnableDisableCreditControls(False)
                    btnCreditCheck.Enabled = True
                    txtPhoneNo.Enabled = True
                    txtRePhoneNo.Enabled = True
                End If
            Else
                ' During an edit-mode load, with the check inactive and the without-connect flag
                ' off, the user must confirm before the manual credit data is discarded.
                If bCheckStatus = False And bchkManualCreditCheckWithoutConnect = False Then
                    If MessageBox.Show("Deselecting this option, would result in the integrated credit check process.", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        bCheckStatus = True
                        mbooIsManualCreditCheck = False
                        ' Returning to integrated mode clears the manual credit outputs (status,
                        ' deposit, references, migrate number) so they don't carry into the new
                        ' check.
                        cmbCreditStatus.SelectedIndex = 0
                        chkRegisterConAuto.Checked = True
                        chkRegisterConAuto.Enabled = True
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = True
                        cmbCreditStatus.SelectedValue = 0
                        lblDeposit.Text = ""
                        txtCreditReference.Text = ""
                        txtAgreementReferenceNo.Text = ""
                        txtNumberOfConnectionsRequired.Enabled = True

                        btnCreditCheck.Enabled = True
                        txtMigratePhoneNumber.Text = ""
                        If bIsManualSale = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If


                    Else
                        ' On Cancel the form stays in manual mode: the credit controls stay
                        ' editable and both the auto-register option and the credit check button
                        ' stay off.
                        bCheckStatus = False
                        mbooIsManualCreditCheck = True
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                        EnableDisableCreditControls(True)
                        btnCreditCheck.Enabled = False

                    End If

                    ' This runs after either answer, so for a non-manual sale the phone fields are
                    ' emptied and locked even when the user cancelled.
                    If bIsManualSale = False Then
                        txtPhoneNo.Text = ""
                        txtRePhoneNo.Text = ""
                        txtPhoneNo.Enabled = False
                        txtRePhoneNo.Enabled = False
                    End If


                ElseIf bCheckStatus = False And bchkManualCreditCheckWithoutConnect = True And bIsEditConnection = False Then

                    bCheckStatus = True
                    mbooIsManualCreditCheck = False
                    cmbCreditStatus.SelectedIndex = 0
                    chkRegisterConAuto.Checked = True
                    chkRegisterConAuto.Enabled = True
                    EnableDisableCreditControls(False)
                    btnCreditCheck.Enabled = True
                    cmbCreditStatus.SelectedValue = 0
                    lblDeposit.Text = ""
                    txtCreditReference.Text = ""

                    txtMigratePhoneNumber.Text = ""
                    txtAgreementReferenceNo.Text = ""

                    txtNumberOfConnectionsRequired.Enabled = True

                    btnCreditCheck.Enabled = True
                    btnCreditCheck.Enabled = True
                End If
            End If

           
            DisableEnableTariffOptionsTab(False)
            DisableEnableServicesTab(False)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub cmbMultipleAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMultipleAddress.SelectedIndexChanged

        ' While bCmbMultipleAddressEvent is False, selection changes are ignored, so the handler
        ' acts only when that flag is set.
        If bCmbMultipleAddressEvent = True Then
            If MessageBox.Show("A new credit check will be initiated with the revised information. ", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then

                ' SelectedValue is used as a position in lstMultipleAdd. The chosen entry is
                ' written into the Current or Previous address section of UcCustomerPanel2. Any
                ' other state does nothing.
                If EnumMultipleAddressState = MultipleAddressState.Current Then
                    ' The address key is stored before the panel is switched and filled, so the
                    ' credit check run below sees the matching key and fields.
                    strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString
                    UcCustomerPanel2.CurrentClicked()
                    With UcCustomerPanel2
                        .PostCode = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).PostCode
                        .AddressLine1 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine1
                        .AddressLine2 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine2
                        .AddressLine3 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine3
                        .AddressLine4 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine4
                        .HouseName = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).HouseName
                        .City = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).City
                        .State = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).State
                    End With

                    ' The credit check click handler is called directly with no sender or event
                    ' args, so it must not rely on either.
                    btnCreditCheck_Click(Nothing, Nothing)

                ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then


                    strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString
                    UcCustomerPanel2.PreviousClicked()

                    With UcCustomerPanel2
                        .PostCode = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).PostCode
                        .AddressLine1 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine1
                        .AddressLine2 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine2
                        .AddressLine3 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine3
                        .AddressLine4 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine4
                        .HouseName = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).HouseName
                        .City = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).City
                        .State = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).State
                    End With
                    btnCreditCheck_Click(Nothing, Nothing)


                End If

            Else
                ' On Cancel the combo keeps the new selection, but OK and Cancel are disabled, so
                ' the wizard can't be completed with an address that was not credit checked.
                btnOK.Enabled = False
                btnCancel.Enabled = False
            End If
        End If

    End Sub
    Private Sub chkProofShowPrevious_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProofShowPrevious.CheckedChanged
        Try
            ' The proof grid must be bound to a DataView; the filter is set on its table's
            ' DefaultView, which the cast assumes is the same view.
            If IsNothing(dgvProof.DataSource) Then Exit Sub
            Dim dtProof As DataTable = CType(dgvProof.DataSource, DataView).Table
            ' The filter is cleared first so ticking the box shows every row. Unticking limits the
            ' view to rows whose Select column is 1.
            dtProof.DefaultView.RowFilter = ""
            If chkProofShowPrevious.Checked = False Then
                dtProof.DefaultView.RowFilter = "Select = 1"
            End If
            ' The resulting filter is kept in strProofFilterString for FilterProof, which runs
            ' next. The grid is then recoloured because filtering changes the visible rows.
            strProofFilterString = dtProof.DefaultView.RowFilter.ToString

            btnProofSelect.Enabled = True
            FilterProof()
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub cmbProofType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofType.SelectedIndexChanged
        Try
            ' While the combo is being bound, SelectedValue can be the DataRowView itself; these
            ' events, and any non-integer value, are skipped.
            If TypeOf cmbProofType.SelectedValue Is DataRowView Or TypeOf cmbProofType.SelectedValue Is Int32 = False Then Exit Sub
            ' If an existing proof was open, its loaded values, edit dataset, name and preview are
            ' discarded. Setting iProofID to 0 makes the category handler treat the next entry as
            ' a new proof.
            If dgvProofField.RowCount > 0 And iProofID <> 0 Then
                If dtProofFieldValue IsNot Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If dsProofEditEntry IsNot Nothing Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If

                txtProofName.Text = ""
                If picProofPreview.Image IsNot Nothing Then
                    ' The preview image is disposed before being unset so its bitmap resources are
                    ' released at once rather than waiting for collection.
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If
                iProofID = 0

            End If
            Dim dsProofCategoryCopy As DataSet = New DataSet
            Dim iRow As DataRow
            Dim strIDCondition As String
            Dim CategoryDS As DataSet
            Dim i As Integer
            Dim objProofTypeID As Object = cmbProofType.SelectedValue

            If objProofTypeID <> 0 Then
                CategoryDS = New DataSet
                ' Type-to-category mappings come from the session cache. They are merged into a
                ' local DataSet so that later selects do not touch the cached table.
                CategoryDS.Merge(cSession.dsCache.Tables("tblProofTypeCategoryMapping"))
                strIDCondition = ""
                i = 0

                For Each iCategoryRow As DataRow In (CategoryDS.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & objProofTypeID))

                    ' This builds a comma list of mapped category IDs, e.g. mappings 3, 7 and 9
                    ' give "3,7,9". The Select is re-run each pass to learn whether the current
                    ' row is the last.
                    i += 1
                    'If not the last row then add a comma after the ID
                    If i <> CategoryDS.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & objProofTypeID).Length Then
                        strIDCondition &= iCategoryRow("ProofCategoryID") & ","

                    Else
                        strIDCondition &= iCategoryRow("ProofCategoryID")

                    End If

                Next
                If strIDCondition <> "" Then
                    ' Merging the matching rows creates tblProofCategory in the copy, holding only
                    ' categories allowed for this proof type.
                    dsProofCategoryCopy.Merge(dsProofCategory.Tables("tblProofCategory").Select("ProofCategoryID " & "in" & "(" & strIDCondition & ")"))
                End If
            End If
            ' A type of 0, or a type with no mapped categories, leaves the copy without tables.
            ' The schema-only clone then gives an empty list that still has the right columns.
            If dsProofCategoryCopy.Tables.Count = 0 Then
                dsProofCategoryCopy = dsProofCategory.Clone
            End If

            ' A "<<Not Set>>" row with ID 0 is added so the list always has an entry meaning no
            ' category. The field handler reads ID 0 as that case.
            iRow = dsProofCategoryCopy.Tables(0).NewRow()
            iRow.Item("ProofCategoryID") = 0
            iRow.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofCategoryCopy.Tables(0).Rows.InsertAt(iRow, 0)

            ' The old binding is removed before the new view is bound, so the combo fully rebinds
            ' to the new category list.
            cmbProofCategory.DataSource = Nothing
            Dim dvProofCategory As New DataView(dsProofCategoryCopy.Tables(0))
            dvProofCategory.Sort = "Name ASC"
            With cmbProofCategory
                .DataSource = dvProofCategory
                .ValueMember = "ProofCategoryID"
                .DisplayMember = "Name"
                .SelectedIndex = 0
            End With

            ' The field grid is unbound so no fields from the previous type stay visible.
            dgvProofField.DataSource = Nothing

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub cmbProofCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofCategory.SelectedIndexChanged
        Try
            If TypeOf cmbProofType.SelectedValue Is DataRowView Or TypeOf cmbProofType.SelectedValue Is Int32 = False Then Exit Sub
            If TypeOf cmbProofCategory.SelectedValue Is DataRowView Or TypeOf cmbProofCategory.SelectedValue Is Int32 = False Then Exit Sub
            ' Card categories get a valid-till date fixed to today and locked. Any other category
            ' leaves the date unset and editable. Under Option Compare Text these name matches
            ' ignore case.
            If cmbProofCategory.Text = "Credit Card" Or cmbProofCategory.Text = "Debit Card" Or cmbProofCategory.Text = "Solo/Electron Card" Or cmbProofCategory.Text = "Company Credit Card" Then
                dtpProofValidTill.Checked = True
                dtpProofValidTill.Enabled = False
                dtpProofValidTill.Value = Date.Now()
            Else
                dtpProofValidTill.Checked = False
                dtpProofValidTill.Enabled = True
            End If

            ' This discard of an open proof matches the one in the proof type handler: changing
            ' category while editing an existing proof starts a new, empty proof.
            If dgvProofField.RowCount > 0 And iProofID <> 0 Then
                If dtProofFieldValue IsNot Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If dsProofEditEntry IsNot Nothing Then

                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing

                End If

                txtProofName.Text = ""
                If picProofPreview.Image IsNot Nothing Then
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If
                iProofID = 0

            End If

            If bDisplayImmediateRefundMessage = True Then
                If iProofID = 0 Then
                    ' For a new proof, the refund notice is shown for type 10 with category 84, or
                    ' for category 85 under any type.
                    If (cmbProofType.SelectedValue = 10 And cmbProofCategory.SelectedValue = 84) Or cmbProofCategory.SelectedValue = 85 Then
                        MessageBox.Show(strCredDbtImmediateRefundMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

            Dim iProofCategoryIDSelected As Integer = cmbProofCategory.SelectedValue
            ' With no category and a new proof, the field definitions for all categories are
            ' fetched once and the handler exits. Later calls fall through and clear the grid
            ' without adding rows.
            If iProofCategoryIDSelected = 0 And iProofID = 0 Then

                If dsProofField Is Nothing Then
                    dsProofField = oWS.ListProofField(0, cSession.DealerCode)
                    Exit Sub
                End If
            ElseIf iProofID <> 0 Then
                If dsProofFieldValue Is Nothing Then
                    ' For an existing proof, its stored field values are fetched once. Any
                    ' matching row in dtProofFieldValueClone, matched by ProofID and ProofFieldID,
                    ' then overwrites the fetched value, so values held in the clone win over
                    ' server values.
                    dsProofFieldValue = oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)

                    If dtProofFieldValueClone IsNot Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then

                        If dsProofFieldValue IsNot Nothing AndAlso dsProofFieldValue.Tables.Contains("tblProofFieldValue") AndAlso dsProofFieldValue.Tables("tblProofFieldValue").Rows.Count > 0 Then
                            For Each DRow As DataRow In dsProofFieldValue.Tables("tblProofFieldValue").Rows
                                Dim G = dtProofFieldValueClone.Select("ProofID = " & DRow("ProofID") & "AND ProofFieldID = " & DRow("ProofFieldID"))
                                If G.Length > 0 Then
                                    DRow("ProofFieldValue") = G(0)("ProofFieldValue")
                                End If
                            Next
                        End If
                    End If
                ElseIf dsProofFieldValue.Tables(0) IsNot Nothing AndAlso dsProofFieldValue.Tables(0).Rows.Count <= 0 Then

                    ' A value set that loaded with an empty first table is fetched again on the
                    ' next call.
                    dsProofFieldValue = oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)
                End If
            End If

            dgvProofField.DataSource = Nothing
            ' Each grid row gets four cells in this order: name, value, DataTypeID, ProofFieldID.
            ' The validation handler reads the data type from column 2, so the order must stay.
            CreateGridColumnStyle()
            If iProofCategoryIDSelected <> 0 And iProofID = 0 Then
                ' Rows of other categories are deleted from the copy, so dsProofFieldCopy holds
                ' only the selected category's field definitions.
                dsProofFieldCopy = dsProofField.Copy()

                For Each DRow As DataRow In dsProofFieldCopy.Tables(0).Rows

                    If DRow("ProofCategoryID") <> iProofCategoryIDSelected Then
                        DRow.Delete()
                    Else
                        Dim iRow As DataGridViewRow = New DataGridViewRow
                        Dim iCell As DataGridViewCell

                        iCell = New DataGridViewTextBoxCell
                        iCell.Value = DRow("ProofFieldName")
                        iRow.Cells.Add(iCell)
                        ' Date fields use a calendar cell shown as day/month/year, and month-year
                        ' fields use one shown as month/two-digit year. All other types use a
                        ' plain text cell.
                        If DRow("DataTypeID") = DataType.DateTime Then
                            iCell = New CalendarCell
                            iCell.Style.Format = "dd'/'MM'/'yyyy"
                        ElseIf DRow("DataTypeID") = DataType.MonthYear Then
                            iCell = New CalendarCell
                            iCell.Style.Format = "MM/yy"
                        Else
                            iCell = New DataGridViewTextBoxCell

                        End If

                        iRow.Cells.Add(iCell)
                        iCell = New DataGridViewTextBoxCell
                        iCell.Value = DRow("DataTypeID")
                        iRow.Cells.Add(iCell)
                        iCell = New DataGridViewTextBoxCell
                        iCell.Value = DRow("ProofFieldID")
                        iRow.Cells.Add(iCell)
                        dgvProofField.Rows.Add(iRow)
                    End If

                Next
            ElseIf iProofCategoryIDSelected <> 0 And iProofID <> 0 Then
                dsProofFieldCopy = dsProofField.Copy()

                For Each DRow2 As DataRow In dsProofFieldCopy.Tables(0).Rows

                    If DRow2("ProofCategoryID") <> iProofCategoryIDSelected Then
                        DRow2.Delete()
                    Else
                        ' A field appears only where a stored value row has the same ProofFieldID.
                        ' A field with no value row gets no grid row, and two value rows for one
                        ' field give two rows.
                        For Each DR1 As DataRow In dsProofFieldValue.Tables(0).Rows
                            If DRow2("ProofFieldID") = DR1("ProofFieldID") Then

                                Dim iRow As DataGridViewRow = New DataGridViewRow
                                Dim iCell As DataGridViewCell

                                iCell = New DataGridViewTextBoxCell
                                iCell.Value = DRow2("ProofFieldName")
                                iRow.Cells.Add(iCell)
                                If DRow2("DataTypeID") = DataType.DateTime Then
                                    iCell = New CalendarCell
                                    iCell.Style.Format = "dd'/'MM'/'yyyy"
                                    If DR1("ProofFieldValue") IsNot Nothing AndAlso Not IsDBNull(DR1("ProofFieldValue")) AndAlso DR1("ProofFieldValue") <> "" Then
                                        ' The stored text must match dd/MM/yyyy exactly, with "/"
                                        ' read as the current culture's separator (as the save
                                        ' writes it) or as a literal slash. Any other shape
                                        ' throws, and the catch reports it with the grid partly
                                        ' built.
                                        iCell.Value = Date.ParseExact(DR1("ProofFieldValue").ToString(), {"dd/MM/yyyy", "dd'/'MM'/'yyyy"}, Nothing, System.Globalization.DateTimeStyles.None)
                                    End If


                                ElseIf DRow2("DataTypeID") = DataType.MonthYear Then
                                    iCell = New CalendarCell
                                    iCell.Style.Format = "MM/yy"
                                    If DR1("ProofFieldValue") IsNot Nothing AndAlso Not IsDBNull(DR1("ProofFieldValue")) AndAlso DR1("ProofFieldValue") <> "" Then
                                        ' The value must be exactly two-digit month, separator,
                                        ' two-digit year in the current culture. The day becomes
                                        ' 1, and any other shape throws into the catch below.
                                        iCell.Value = Date.ParseExact(DR1("ProofFieldValue").ToString(), "MM/yy", Nothing)
                                    End If

                                Else
                                    iCell = New DataGridViewTextBoxCell
                                    ' Text and numeric values go into the cell exactly as stored,
                                    ' with no conversion.
                                    iCell.Value = DR1("ProofFieldValue")
                                End If

                                iRow.Cells.Add(iCell)
                                iCell = New DataGridViewTextBoxCell
                                iCell.Value = DRow2("DataTypeID")
                                iRow.Cells.Add(iCell)
                                iCell = New DataGridViewTextBoxCell
                                iCell.Value = DRow2("ProofFieldID")
                                iRow.Cells.Add(iCell)
                                dgvProofField.Rows.Add(iRow)

                            End If
                        Next

                    End If

                Next
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvProofField_CellValidating(ByVal sender As System.Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvProofField.CellValidating
        Try
            Dim strColName As String = dgvProofField.Columns(e.ColumnIndex).Name
            'code to check numeric entry for Proof Field Value
            If strColName = "ProofFieldValue" Then
                ' Only the ProofFieldValue column is checked. Empty or null entries are accepted
                ' whatever the field's data type.
                If e.FormattedValue IsNot DBNull.Value Then
                    If e.FormattedValue <> "" Then
                        If dgvProofField.Item(2, e.RowIndex).Value = DataType.Numeric Then
                            ' The currency symbol is replaced with "0" before the numeric test, so
                            ' "£12.50" is tested as "012.50" and passes. "12a" fails, and the
                            ' cancel keeps focus in the cell until it is corrected.
                            If Not IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) Then
                                MessageBox.Show("Value should be numeric.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtExistingPortPhoneNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExistingPortPhoneNo.TextChanged
        Try
            ' Copying is the default: with no definition table, no rows or an ID of 0 or less, the
            ' flag stays False.
            Dim bIsNetworkAssignsPhoneNumber As Boolean = False
            'Populate the phone number unless the network operator assigns it
            If Not dtConnectionDefinition Is Nothing Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    Dim drConectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If Not drConectionDefinition Is Nothing AndAlso drConectionDefinition.Table.Rows.Count > 0 Then
                        ' The current connection definition's IsNetworkAssignsPhoneNumber value
                        ' decides whether the ported number may fill the phone fields.
                        If drConectionDefinition("IsNetworkAssignsPhoneNumber") = True Then
                            bIsNetworkAssignsPhoneNumber = True
                        Else
                            bIsNetworkAssignsPhoneNumber = False
                        End If
                    End If
                End If
            End If

            If bIsNetworkAssignsPhoneNumber = False Then
                ' Both the phone number and its confirmation field get the same text, so they
                ' match whenever the ported number is typed.
                txtPhoneNo.Text = txtExistingPortPhoneNo.Text
                txtRePhoneNo.Text = txtExistingPortPhoneNo.Text
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
