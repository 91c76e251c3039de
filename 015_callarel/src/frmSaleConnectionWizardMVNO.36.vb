' Event handlers for the connection wizard's proof, connection-date and scanning controls. Picking
' a proof type fills the category combo from the cached type-to-category mapping. Picking a
' category then builds the proof field grid by hand, either as empty rows for a new proof or
' filled with stored values when iProofID names a loaded proof. Both combo handlers share
' iProofID, dtProofFieldValue, dsProofEditEntry and the preview image, and clear them whenever a
' different proof is chosen. The connection date derives the renewal and billing dates and sets
' blChangeAltered, which its Leave handler consumes. Option Compare Text makes this file's string
' comparisons, such as column names and "" checks, case-insensitive.
Option Compare Text

Imports Calritro.View.Commission
Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports Calritro.View.UserControls

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

    ''' <summary>
    ''' Switches the proof grid between all proofs and only selected ones. LoadProofData runs first,
    ''' so the row filter is applied to freshly loaded data rather than to an older table.
    ''' </summary>
    Private Sub chkProofShowPrevious_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProofShowPrevious.CheckedChanged
        Try
            Dim dtCurrent As DataTable
            ' Nothing has been bound yet, so there is no view to filter.
            If IsNothing(dgvProof.DataSource) = True Then Exit Sub
            LoadProofData()
            ' If the grid's source is anything other than a DataView, this cast throws and the
            ' Catch shows the message.
            dtCurrent = (CType(dgvProof.DataSource, DataView)).Table
            ' The filter is cleared first so that a checked box shows every row.
            dtCurrent.DefaultView.RowFilter = ""
            If chkProofShowPrevious.Checked = False Then
                ' Unchecked keeps only rows whose Select column equals 1. For example, with three
                ' proofs of which one has Select = 1, only that one stays visible.
                dtCurrent.DefaultView.RowFilter = "Select = 1"
            End If
            btnProofSelect.Enabled = True
            ' Colouring runs last, after the filter is set.
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the category combo for the chosen proof type and drops any proof that was loaded
    ''' before. The grid is left unbound until a category is picked.
    ''' </summary>
    Private Sub cmbProofType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofType.SelectedIndexChanged
        Try
            Dim oDataRow As DataRow
            Dim dsProfCategory As DataSet
            'The following condition is to by pass MS Code in case of JUST GOT proof condition
            If TypeOf cmbProofType.SelectedValue Is System.Data.DataRowView Or Not TypeOf cmbProofType.SelectedValue Is Integer Then Exit Sub

            'The condition is to refresh the proof grid on change of any proof
            If (dgvProofField.RowCount > 0) And (iProofID <> 0) Then
                ' Clear followed by AcceptChanges leaves the value table empty with no pending
                ' deletions, so change tracking starts clean for the next proof.
                If (dtProofFieldValue IsNot Nothing) Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If (dsProofEditEntry IsNot Nothing) Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If
                'clearing proof information
                txtProofName.Text = ""

                ' Dispose frees the bitmap's resources at once instead of waiting for garbage
                ' collection.
                If (picProofPreview.Image IsNot Nothing) Then
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If

                ' The valid-till date is reset to today and unchecked, so no expiry counts as
                ' entered for the next proof.
                dtpProofValidTill.Value = Date.Now
                dtpProofValidTill.Checked = False

                ' Zero means no proof is loaded. The category handler reads this to choose the
                ' new-proof path.
                iProofID = 0
            End If

            ' A second reset covers a preview that is shown while the block above did not run, for
            ' example an empty grid or iProofID already 0. This block also drops imgProof.
            If picProofPreview.Image IsNot Nothing Then
                If (dtProofFieldValue IsNot Nothing) Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If

                If (dsProofEditEntry IsNot Nothing) Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If

                'clearing proof information
                txtProofName.Text = ""
                If picProofPreview.Image IsNot Nothing Then
                    picProofPreview.Image.Dispose()
                End If
                picProofPreview.Image = Nothing
                imgProof = Nothing
                iProofID = 0
            End If

            ' This set stays without tables when the type is 0 or when no category matches. The
            ' Clone further down covers that case.
            dsProfCategory = New DataSet
            Dim oProofTypeID As Object = cmbProofType.SelectedValue
            ' A type ID of 0 skips the category lookup entirely.
            If oProofTypeID <> 0 Then
                Dim dsProofTypeCat As DataSet
                dsProofTypeCat = New DataSet
                ' Merge copies the cached mapping table into a local set before it is queried.
                dsProofTypeCat.Merge(cSession.dsCache.Tables("tblProofTypeCategoryMapping"))
                Dim strProofCatID As String = ""
                Dim iCount As Integer = 0
                
                ' Builds a comma-separated list of category IDs. Select is re-run on each pass to
                ' get the match count, so the last ID gets no trailing comma. For example, mapped
                ' categories 4, 7 and 9 give "4,7,9", which feeds the "in(...)" filter below.
                For Each drTypeCat As DataRow In dsProofTypeCat.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & oProofTypeID)
                    iCount += 1
                    If iCount <> dsProofTypeCat.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & oProofTypeID).Length Then
                        strProofCatID = strProofCatID & CType(drTypeCat("ProofCategoryID"), String) & ","
                    Else
                        strProofCatID = strProofCatID & CType(drTypeCat("ProofCategoryID"), String)
                    End If
                Next

                'Populate proofcategory only for the selected prooftype
                If strProofCatID <> "" Then dsProfCategory.Merge(dsProofCategory.Tables("tblProofCategory").Select("ProofCategoryID in(" & strProofCatID & ")"))

            End If
            ' When nothing was merged, Clone gives an empty table with the same schema, so the
            ' placeholder row can still be added.
            If dsProfCategory.Tables.Count = 0 Then
                dsProfCategory = dsProofCategory.Clone()
            End If

            ' A placeholder row with ID 0 is added. The category handler treats 0 as "no
            ' category".
            oDataRow = dsProfCategory.Tables(0).NewRow()
            oDataRow("ProofCategoryID") = 0
            oDataRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProfCategory.Tables(0).Rows.InsertAt(oDataRow, 0)

            ' Rebinding can raise SelectedIndexChanged on the category combo. That handler exits
            ' early while SelectedValue is a DataRowView rather than an Integer.
            cmbProofCategory.DataSource = Nothing
            Dim dvProofCategory As DataView
            dvProofCategory = New DataView(dsProfCategory.Tables(0))
            dvProofCategory.Sort = "Name ASC"
            With cmbProofCategory
                .DataSource = dvProofCategory
                .ValueMember = "ProofCategoryID"
                .DisplayMember = "Name"
                ' Index 0 selects the first row of the view sorted by Name.
                .SelectedIndex = 0
            End With
            ' Fields from the previous type are removed so none show until a category is chosen.
            dgvProofField.DataSource = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the proof field grid for the chosen category. Each row gets four cells in this order:
    ''' field name, value, DataTypeID and ProofFieldID. The validator reads cell index 2 as the data
    ''' type.
    ''' </summary>
    Private Sub cmbProofCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofCategory.SelectedIndexChanged
        Try
            Dim dgrProofRow As DataGridViewRow
            Dim dgcProofCell As DataGridViewCell

            'The following condition is to by pass MS Code in case of JUST GOT proof condition
            If TypeOf cmbProofType.SelectedValue Is System.Data.DataRowView Or Not TypeOf cmbProofType.SelectedValue Is Integer Then Exit Sub
            ' Both combos must hold a real Integer ID. This skips the events raised while the
            ' combos are being rebound.
            If TypeOf cmbProofCategory.SelectedValue Is System.Data.DataRowView Or Not TypeOf cmbProofCategory.SelectedValue Is Integer Then Exit Sub
            'The condition is to refresh the proof grid on change of any proof
            If (dgvProofField.RowCount > 0) And (iProofID <> 0) Then
                If (dtProofFieldValue IsNot Nothing) Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If (dsProofEditEntry IsNot Nothing) Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing

                End If
                'clearing proof information
                txtProofName.Text = ""

                If (picProofPreview.Image IsNot Nothing) Then
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If

                dtpProofValidTill.Value = Date.Now
                dtpProofValidTill.Checked = False

                iProofID = 0
            End If
            ' Only runs when no proof is loaded and the business process ID is 13. The message
            ' built here is not shown in this method.
            If (iProofID = 0) AndAlso (intEBusinessProcessID = 13) Then
                Dim stWarningMessage As String
                If cmbProofType.SelectedValue = 10 And cmbProofCategory.SelectedValue = 84 Or cmbProofCategory.SelectedValue = 85 Then
                    stWarningMessage = ""
                    stWarningMessage = stWarningMessage & "Please note that in addition to any charges for your purchase today, we will add and immediately refund a £2 charge to verify your card is registered at your billing address."

                End If
            End If

            Dim iProofTypeID As Integer
            ' Despite its name, this variable holds the selected category ID, not the type ID.
            iProofTypeID = CInt(cmbProofCategory.SelectedValue)
            ' With no category and no loaded proof, the field definitions are fetched once for the
            ' dealer and the method stops without building rows.
            If iProofTypeID = 0 And iProofID = 0 Then
                If dsProofField Is Nothing Then
                    dsProofField = Common.oWS.ListProofField(0, cSession.DealerCode)
                    Exit Sub
                End If
            ElseIf iProofID <> 0 Then
                ' Stored values for the loaded proof are fetched once. Any value held in
                ' dtProofFieldValueClone with the same ProofID and ProofFieldID then overwrites
                ' the fetched one, so values kept earlier in the session take precedence.
                If dsProofFieldValue Is Nothing Then
                    dsProofFieldValue = Common.oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)
                    If dtProofFieldValueClone IsNot Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                        If dsProofFieldValue IsNot Nothing AndAlso dsProofFieldValue.Tables.Contains("tblProofFieldValue") AndAlso dsProofFieldValue.Tables("tblProofFieldValue").Rows.Count > 0 Then
                            For Each drProofFieldvalue As DataRow In dsProofFieldValue.Tables("tblProofFieldValue").Rows
                                Dim _drProofFieldvalueClone() As DataRow = dtProofFieldValueClone.Select("ProofID = " & drProofFieldvalue("ProofID") & "AND ProofFieldID = " & drProofFieldvalue("ProofFieldID"))
                                If _drProofFieldvalueClone.Length > 0 Then
                                    drProofFieldvalue("ProofFieldValue") = _drProofFieldvalueClone(0)("ProofFieldValue")
                                End If
                            Next
                        End If
                    End If
                Else

                    ' A cached result with no rows is fetched again from the web service.
                    If dsProofFieldValue.Tables(0) IsNot Nothing AndAlso dsProofFieldValue.Tables(0).Rows.Count <= 0 Then
                        dsProofFieldValue = Common.oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)
                    End If
                End If
            End If
            dgvProofField.DataSource = Nothing
            ' Columns are recreated before rows are added by hand, so each row's cells line up
            ' with the column order.
            CreateGridColumnStyle()
            If iProofTypeID <> 0 And iProofID = 0 Then
                ' Working on a copy means Delete marks rows only in the copy. dsProofField stays
                ' whole for later category changes.
                dsProofFieldCopy = dsProofField.Copy
                For Each drProofField As DataRow In dsProofFieldCopy.Tables(0).Rows
                    If drProofField("ProofCategoryID") <> iProofTypeID Then
                        drProofField.Delete()
                    Else
                        dgrProofRow = New DataGridViewRow
                        dgcProofCell = New DataGridViewTextBoxCell
                        dgcProofCell.Value = drProofField("ProofFieldName")
                        dgrProofRow.Cells.Add(dgcProofCell)

                        ' Date fields get a CalendarCell showing dd/MM/yyyy, month-year fields get
                        ' MM/yyyy, and any other type gets a plain text box. For a new proof the
                        ' value cell starts empty.
                        If drProofField("DataTypeID") = DataType.DateTime Then
                            dgcProofCell = New CalendarCell()
                            dgcProofCell.Style.Format = "dd'/'MM'/'yyyy"
                        ElseIf drProofField("DataTypeID") = DataType.MonthYear Then
                            dgcProofCell = New CalendarCell()
                            dgcProofCell.Style.Format = "MM/yyyy"

                        Else
                            dgcProofCell = New DataGridViewTextBoxCell
                        End If

                        dgrProofRow.Cells.Add(dgcProofCell)

                        dgcProofCell = New DataGridViewTextBoxCell
                        dgcProofCell.Value = drProofField("DataTypeID")
                        dgrProofRow.Cells.Add(dgcProofCell)

                        dgcProofCell = New DataGridViewTextBoxCell
                        dgcProofCell.Value = drProofField("ProofFieldID")
                        dgrProofRow.Cells.Add(dgcProofCell)

                        dgvProofField.Rows.Add(dgrProofRow)
                    End If
                Next
            ElseIf iProofTypeID <> 0 And iProofID <> 0 Then
                dsProofFieldCopy = dsProofField.Copy
                For Each drProofField As DataRow In dsProofFieldCopy.Tables(0).Rows
                    If drProofField("ProofCategoryID") <> iProofTypeID Then
                        drProofField.Delete()
                    Else
                        ' Rows are matched on ProofFieldID. A field with no stored value gets no
                        ' grid row, and a field with several stored values gets one row per value.
                        For Each drProofValue As DataRow In dsProofFieldValue.Tables(0).Rows
                            If drProofField("ProofFieldID") = drProofValue("ProofFieldID") Then
                                dgrProofRow = New DataGridViewRow
                                dgcProofCell = New DataGridViewTextBoxCell
                                dgcProofCell.Value = drProofField("ProofFieldName")
                                dgrProofRow.Cells.Add(dgcProofCell)

                                If drProofField("DataTypeID") = DataType.DateTime Then
                                    dgcProofCell = New CalendarCell()
                                    dgcProofCell.Style.Format = "dd'/'MM'/'yyyy"

                                    If Not drProofValue("ProofFieldValue") Is Nothing AndAlso IsDBNull(drProofValue("ProofFieldValue")) = False AndAlso Trim(drProofValue("ProofFieldValue")) <> "" Then
                                        ' ParseExact accepts either pattern. A Nothing provider
                                        ' means the current culture is used. Blank or null values
                                        ' leave the cell empty.
                                        dgcProofCell.Value = Date.ParseExact(drProofValue("ProofFieldValue").ToString, {"dd/MM/yyyy", "dd'/'MM'/'yyyy"}, Nothing, System.Globalization.DateTimeStyles.None)
                                    End If

                                ElseIf drProofField("DataTypeID") = DataType.CardType Then
                                    dgcProofCell = New DataGridViewTextBoxCell
                                    ' Card type shows its description while the Tag keeps the
                                    ' stored value.
                                    dgcProofCell.Value = drProofValue("ProofFieldValueDescription")
                                    dgcProofCell.Tag = drProofValue("ProofFieldValue")
                                ElseIf drProofField("DataTypeID") = DataType.BillType Then
                                    ' Bill type values are not copied into the cell, so it starts
                                    ' empty.
                                    dgcProofCell = New DataGridViewTextBoxCell
                                ElseIf drProofField("DataTypeID") = DataType.MonthYear Then
                                    dgcProofCell = New CalendarCell()
                                    dgcProofCell.Style.Format = "MM/yyyy"

                                    If Not drProofValue("ProofFieldValue") Is Nothing AndAlso IsDBNull(drProofValue("ProofFieldValue")) = False AndAlso Trim(drProofValue("ProofFieldValue")) <> "" Then
                                        ' Month-year values must match MM/yyyy exactly. Otherwise
                                        ' ParseExact throws and the Catch reports it.
                                        dgcProofCell.Value = Date.ParseExact(drProofValue("ProofFieldValue").ToString, "MM/yyyy", Nothing)
                                    End If

                                Else
                                    dgcProofCell = New DataGridViewTextBoxCell
                                    dgcProofCell.Value = drProofValue("ProofFieldValue")
                                End If

                                dgrProofRow.Cells.Add(dgcProofCell)

                                dgcProofCell = New DataGridViewTextBoxCell
                                dgcProofCell.Value = drProofField("DataTypeID")
                                dgrProofRow.Cells.Add(dgcProofCell)

                                dgcProofCell = New DataGridViewTextBoxCell
                                dgcProofCell.Value = drProofField("ProofFieldID")
                                dgrProofRow.Cells.Add(dgcProofCell)

                                dgvProofField.Rows.Add(dgrProofRow)
                            End If

                        Next

                    End If

                Next

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the ProofFieldValue column, and only when the row's DataTypeID cell (index 2)
    ''' says Numeric. The session currency symbol is replaced by "0" before IsNumeric, so with "£"
    ''' as the symbol, "£12.50" becomes "012.50" and passes.
    ''' </summary>
    Private Sub dgvProofField_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvProofField.CellValidating
        Try

            Dim _strColumnName As String = dgvProofField.Columns(e.ColumnIndex).Name
            If _strColumnName = "ProofFieldValue" Then
                ' Null and empty values skip the numeric check.
                If e.FormattedValue Is DBNull.Value Then
                Else

                    If e.FormattedValue <> "" Then
                        If dgvProofField.Item(2, e.RowIndex).Value = DataType.Numeric Then
                            If IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) = False Then
                                MessageBox.Show("Value should be numeric.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Cancelling keeps the user in the cell until the value is
                                ' numeric.
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    
    ''' <summary>
    ''' Copies the porting number into the phone number box unless the current connection definition
    ''' says the network assigns the number.
    ''' </summary>
    Private Sub txtExistingPortPhoneNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExistingPortPhoneNo.TextChanged
        Dim drConnDefRow As DataRow
        Dim bIsNetworkAssignsPhoneNumber As Boolean
        Try
            bIsNetworkAssignsPhoneNumber = False
            If dtConnectionDefinition Is Nothing = False Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    ' If no row matches the ID, indexing (0) throws. The Catch then reports it and
                    ' the phone number is left unchanged.
                    drConnDefRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If drConnDefRow Is Nothing = False AndAlso drConnDefRow.Table.Rows.Count > 0 Then
                        If drConnDefRow("IsNetworkAssignsPhoneNumber") = True Then
                            bIsNetworkAssignsPhoneNumber = True
                        Else
                            bIsNetworkAssignsPhoneNumber = False
                        End If
                    End If
                End If
            End If

            If bIsNetworkAssignsPhoneNumber = False Then
                txtPhoneNo.Text = txtExistingPortPhoneNo.Text
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The renewal date is the connection date plus iConnectionDuration months. For upgrades, the
    ''' remaining days from GetConnectionRemainingDays are added on top. For example, a 24-month
    ''' duration with 30 remaining days gives the connection date plus 24 months and 30 days.
    ''' </summary>
    Private Sub dtpConnectionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.ValueChanged
        Try
            Dim iGridPPV As Object
            If iConnectionDuration > 0 Then
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, CDbl(iConnectionDuration), dtpConnectionDate.Value)
                If (tConnectionType = mCommon.ConnectionTypes.UPGRADE) Then
                    iGridPPV = mCommon.GetConnectionRemainingDays(iCustomerID, Me.txtPhoneNo.Text, iNetworkID, Me.dtpConnectionDate.Value, 0)
                    dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, iGridPPV, dtpConnectionRenewalDate.Value)
                    ' Records that the remaining days are already part of the renewal date.
                    bRemainingDaysAdded = True
                End If
                ' Read and reset by the Leave handler, so its notice appears once per change.
                blChangeAltered = True
            End If
            If bIsEditConnection = False Then
                ' For a new connection the billing date is the connection date plus three days.
                ' Setting the text raises DtpBillingDate_ValueChanged.
                DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
            End If
            If bIsEditConnection = False Then
                DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    
    ''' <summary>
    ''' Shows the GP-change notice on leaving the date picker, but only after a real change. The
    ''' flag is cleared at the first Leave, so leaving again without changing the date shows
    ''' nothing.
    ''' </summary>
    Private Sub dtpConnectionDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.Leave
        Try
            If blChangeAltered = True Then
                blChangeAltered = False
            Else
                Exit Sub
            End If
            If iConnectionDefinitionID > 0 Then
                ' The notice appears only for a chosen connection definition, when bDisplayGP is
                ' set and bStopValidateDate is not.
                If (bDisplayGP = True) And (bStopValidateDate = False) Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmConnectionWizard_GP_Change"), MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dtpConnectionRenewalDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionRenewalDate.Leave
        ' Resetting the flag means the next click rechecks the user right.
        Me.bRenDateFocused = False
    End Sub

    
    ''' <summary>
    ''' The first click into the renewal picker checks the employee's user right. Without the right,
    ''' focus moves to the billing date, so the renewal date can't be edited by clicking.
    ''' bRenDateFocused stops repeat checks until the picker is left.
    ''' </summary>
    Private Sub dtpConnectionRenewalDate_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dtpConnectionRenewalDate.MouseDown
        Try
            If bRenDateFocused = False Then
                Me.bRenDateFocused = True
                If frmUserRightsValidate.VerifyUserRight(1160, 2, cSession.LogedInEmployeeID, True) = False Then
                    dtpConnectionRenewalDate.Refresh()
                    DtpBillingDate.Focus()
                Else
                    dtpConnectionRenewalDate.Focus()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub DtpBillingDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpBillingDate.ValueChanged
        Try
            ' Stores the connection picker's date with its time dropped by formatting to
            ' dd-MMM-yyyy and parsing it back.
            dteBillingdate = CDate(Format(dtpConnectionDate.Value, "dd-MMM-yyyy"))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtScanSerial_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanSerial.KeyUp
        Try
            ' Only Enter with non-blank text triggers a scan. The tariff restriction update runs
            ' after the scan, so it sees the scanned item.
            If e.KeyCode = Keys.Enter And txtScanSerial.Text.Trim <> "" Then

                OnSerialNoScan()
                EnableDisableHandsetTariffRestriction()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub cmbSIM_DropDownStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSIM.DropDownStyleChanged
      
    End Sub

    Private Sub cmbSIM_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles cmbSIM.HelpRequested

    End Sub

    ''' <summary>
    ''' Handles KeyUp of the product code box and KeyDown of the SIM combo. The first Try scans the
    ''' product code. The second runs on any Enter from either control and updates the SIM
    ''' selection.
    ''' </summary>
    Private Sub txtSacnProductCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSacnProductCode.KeyUp, cmbSIM.KeyDown
        Dim _Product As Product
        Try

            If e.KeyCode = Keys.Enter And txtSacnProductCode.Text <> "" Then
                ' The scan runs before the restriction update, so the update sees the scanned
                ' product.
                ScanInBarCode(txtSacnProductCode.Text.Trim)
                EnableDisableHandsetTariffRestriction()
            End If



        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
        Try
            Select Case e.KeyCode

                Case Keys.Enter
                    ' With no SIM held in the Tag, SelectSim runs directly.
                    If txtSelectedSIM.Tag IsNot Nothing Then
                        _Product = CType(txtSelectedSIM.Tag, Product)
                        ' The same SIM still selected needs no change. A combo value of -1 clears
                        ' the held SIM instead of selecting one.
                        If (cmbSIM.SelectedValue = _Product.pProductID) Then
                            Exit Sub
                        ElseIf cmbSIM.SelectedValue = -1 Then
                            txtSelectedSIM.Tag = Nothing
                            txtSelectedSIM.Text = ""
                            Exit Sub
                        End If
                    End If
                    SelectSim()

            End Select
        Catch ex As Exception
            ' Errors here are shown upper-cased as information, unlike the first block's critical
            ' message.
            mCommon.MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub

End Class
