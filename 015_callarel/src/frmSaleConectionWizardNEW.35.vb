' Handles the proof-capture part of a new-connection sale wizard, along with the date,
' phone-number and scan events of the same form. Choosing a proof type rebuilds the category combo
' from a cached type-to-category mapping. Choosing a category then fills the field grid by hand,
' from the field definitions for a new proof or from stored field values for an existing one.
' iProofID, dsProofEditEntry, dtProofFieldValue and the preview image are shared state that both
' combo handlers reset when the selection moves away from a loaded proof. Option Compare Text
' makes the file's string comparisons case-insensitive.
Option Compare Text

#Region "Imports"

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports calritro.cardtransaction
Imports Calritro.PDFGenarator
Imports System.Drawing.Printing
Imports System.Web
Imports BarTender
Imports System.Drawing.Imaging
Imports Spire.Pdf
Imports Calritro.View.Common

#End Region

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Variable Declarations"

    ''Proof Variable Declarations 
    Private dsProofEditEntry As DataSet
    ''' <summary>
    ''' Holds field values for the proof being edited; it is cleared, and its changes accepted,
    ''' whenever the proof type or category selection abandons the loaded proof.
    ''' </summary>
    Private dtProofFieldValue As DataTable
    Private dsProofField As DataSet
    ''' <summary>
    ''' Working copy of dsProofField, with the rows of other categories deleted, so that the full
    ''' definition set stays intact for the next category choice.
    ''' </summary>
    Private dsProofFieldCopy As DataSet
    ''' <summary>
    ''' Set on the first mouse-down on the renewal date picker and reset on Leave, so the user-right
    ''' check runs once per visit to that control.
    ''' </summary>
    Private bRenDateFocused As Boolean
    ''' <summary>
    ''' When an existing proof's values are fetched, any row here with the same ProofID and
    ''' ProofFieldID overrides the fetched ProofFieldValue.
    ''' </summary>
    Dim dtProofFieldValueClone As DataTable

    Friend WithEvents btnProofSelect As System.Windows.Forms.Button
    Friend WithEvents dtpProofValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtProofName As System.Windows.Forms.TextBox

#End Region

#Region "Private Proof Events to be used for adding propfs in New Connection Wizard"

    ''' <summary>
    ''' Reloads the proof list, then filters it. Unchecked shows only rows whose Select column is 1;
    ''' checked shows every row. The table is read back from the grid after LoadProofData, so the
    ''' filter applies to whatever that call bound.
    ''' </summary>
    Private Sub chkProofShowPrevious_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' No bound source means no proof list has been loaded yet, and the DataView cast below
            ' would fail on Nothing.
            If IsNothing(dgvProof.DataSource) Then Exit Sub

            LoadProofData()

            Dim dtProof As DataTable = CType(dgvProof.DataSource, DataView).Table
            ' The filter is cleared first so that the checked state really shows all rows rather
            ' than keeping an earlier filter.
            dtProof.DefaultView.RowFilter = ""


            If chkProofShowPrevious.Checked = False Then
                dtProof.DefaultView.RowFilter = "Select = 1"
            End If
            btnProofSelect.Enabled = True

            ' Colouring runs after filtering so it acts on the rows now visible.
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbProofType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' During data binding SelectedValue can be a DataRowView instead of the Int32 ID; any
            ' non-Int32 value exits, so the handler only acts on a real selection.
            If TypeOf cmbProofType.SelectedValue Is DataRowView Or Not (TypeOf cmbProofType.SelectedValue Is Int32) Then
                Exit Sub
            End If
            ' A loaded existing proof with field rows is discarded: its values, name, preview and
            ' validity are reset and iProofID returns to 0, so the new type starts as a new proof.
            ' An unchecked valid-till picker means no expiry is set.
            If Me.dgvProofField.RowCount > 0 And iProofID <> 0 Then
                If Not dtProofFieldValue Is Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If Not dsProofEditEntry Is Nothing Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If
                Me.txtProofName.Text = ""
                If Not Me.picProofPreview.Image Is Nothing Then
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If
                Me.dtpProofValidTill.Value = Date.Now
                Me.dtpProofValidTill.Checked = False
                Me.iProofID = 0
            End If
            ' A second reset runs whenever a preview image exists, even without a proof ID, and
            ' also drops imgProof. The image is disposed before the reference is cleared so its
            ' resources are released.
            If Not Me.picProofPreview.Image Is Nothing Then
                If Not dtProofFieldValue Is Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If Not dsProofEditEntry Is Nothing Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If
                Me.txtProofName.Text = ""
                If Not Me.picProofPreview.Image Is Nothing Then
                    picProofPreview.Image.Dispose()
                End If
                Me.picProofPreview.Image = Nothing
                Me.imgProof = Nothing

                Me.iProofID = 0
            End If

            Dim dsTemp = New DataSet
            ' Type 0 leaves dsTemp with no tables. Any other type builds a comma-separated list of
            ' mapped category IDs.
            Select Case cmbProofType.SelectedValue
                Case 0
                Case Else


                    Dim dsTemp1 As New DataSet
                    dsTemp1.Merge(Calritro.View.Common.cSession.dsCache.Tables("tblProofTypeCategoryMapping"))
                    Dim strCategoryID As String = ""
                    Dim intValueCounter As Integer = 0
                    Dim drCategory As DataRow
                    ' Example: mapping rows for the type with ProofCategoryID 4, 7 and 9 give
                    ' "4,7,9". The counter is compared with the match count so that the last ID
                    ' gets no trailing comma.
                    For Each drCategory In dsTemp1.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & cmbProofType.SelectedValue)
                        intValueCounter += 1

                        If intValueCounter <> dsTemp1.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & cmbProofType.SelectedValue).Length() Then
                            strCategoryID &= CStr(drCategory("ProofCategoryID")) & ","
                        Else
                            strCategoryID &= CStr(drCategory("ProofCategoryID"))
                        End If
                    Next

                    ' An empty list skips the merge. Otherwise the matching category rows are
                    ' merged in, which creates dsTemp's first table.
                    If strCategoryID <> "" Then dsTemp.Merge(dsProofCategory.Tables("tblProofCategory").Select("ProofCategoryID in(" & strCategoryID & ")"))

            End Select


            ' Type 0, or a type with no mappings, leaves no table. A schema-only clone of the
            ' categories supplies an empty table so the placeholder row can still be inserted.
            If dsTemp.Tables.Count = 0 Then
                dsTemp = Me.dsProofCategory.Clone
            End If


            ' Category ID 0 is the "not set" entry. The category handler treats 0 as no category
            ' chosen.
            Dim drNew = dsTemp.Tables(0).NewRow
            drNew("ProofCategoryID") = 0
            drNew("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsTemp.Tables(0).Rows.InsertAt(drNew, 0)
            ' The old source is detached before rebinding. Rebinding can raise the category's
            ' SelectedIndexChanged, and the Int32 checks there filter out those mid-binding calls.
            Me.cmbProofCategory.DataSource = Nothing
            Dim dvTemp As New DataView(dsTemp.Tables(0))

            dvTemp.Sort = "Name ASC"
            With cmbProofCategory
                .DataSource = dvTemp
                .ValueMember = "ProofCategoryID"
                .DisplayMember = "Name"
                .SelectedIndex = 0
            End With
            ' The field grid is emptied here; it is only refilled once a category is chosen.
            Me.dgvProofField.DataSource = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbProofCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Both combos must hold a real Int32 ID, since the later code compares and converts
            ' them as numbers.
            If TypeOf cmbProofType.SelectedValue Is DataRowView Or Not (TypeOf cmbProofType.SelectedValue Is Int32) Then
                Exit Sub
            End If
            If TypeOf cmbProofCategory.SelectedValue Is DataRowView Or Not (TypeOf cmbProofCategory.SelectedValue Is Int32) Then
                Exit Sub
            End If
            ' Same reset as in the type handler: switching category while an existing proof is
            ' shown turns the form back into a new proof.
            If Me.dgvProofField.RowCount > 0 And iProofID <> 0 Then
                If Not dtProofFieldValue Is Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If
                If Not dsProofEditEntry Is Nothing Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If
                Me.txtProofName.Text = ""
                If Not Me.picProofPreview.Image Is Nothing Then
                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                End If
                Me.dtpProofValidTill.Value = Date.Now
                Me.dtpProofValidTill.Checked = False
                Me.iProofID = 0
            End If
            If iProofID = 0 AndAlso intEBusinessProcessID = 13 Then
                If (cmbProofType.SelectedValue = 10 And cmbProofCategory.SelectedValue = 84) Or cmbProofCategory.SelectedValue = 85 Then
                    Dim strWarning As String = ""
                    strWarning &= ("Please note that in addition to any charges for your purchase today, we will add and immediately refund a £2 charge to verify your card is registered at your billing address.")
                End If
            End If
            Dim intProofCategoryID As Integer = CInt(cmbProofCategory.SelectedValue)
            ' With no category and no proof, the full field definitions (queried with 0) are
            ' fetched once and the handler exits. If they are already loaded, it continues, the
            ' grid is cleared, and no rows are added because both branches below need a non-zero
            ' category.
            If intProofCategoryID = 0 And iProofID = 0 Then
                If dsProofField Is Nothing Then
                    dsProofField = Common.oWS.ListProofField(0, Calritro.View.Common.cSession.DealerCode)
                    Exit Sub
                End If
            Else
                If iProofID <> 0 Then
                    ' Stored values for an existing proof are fetched only when none are cached.
                    ' Example: a clone row with ProofID 12, ProofFieldID 5 and value "X" replaces
                    ' the fetched value for that same pair.
                    If dsProofFieldValue Is Nothing Then
                        dsProofFieldValue = Common.oWS.ListProofFieldValueForProof(iProofID, Calritro.View.Common.cSession.DealerCode)
                        If dtProofFieldValueClone IsNot Nothing AndAlso dtProofFieldValueClone.Rows.Count > 0 Then
                            If dsProofFieldValue IsNot Nothing AndAlso dsProofFieldValue.Tables.Contains("tblProofFieldValue") AndAlso dsProofFieldValue.Tables("tblProofFieldValue").Rows.Count > 0 Then

                                For Each drvalue As DataRow In dsProofFieldValue.Tables("tblProofFieldValue").Rows
                                    Dim ssssdd = dtProofFieldValueClone.Select("ProofID = " & drvalue("ProofID") & "AND ProofFieldID = " & drvalue("ProofFieldID"))
                                    If ssssdd.Length > 0 Then
                                        drvalue("ProofFieldValue") = ssssdd(0)("ProofFieldValue")
                                    End If
                                Next
                            End If
                        End If

                    Else
                        ' The cache is refetched when its first table is present but has no rows.
                        If dsProofFieldValue.Tables(0) IsNot Nothing AndAlso dsProofFieldValue.Tables(0).Rows.Count <= 0 Then
                            dsProofFieldValue = Common.oWS.ListProofFieldValueForProof(iProofID, Calritro.View.Common.cSession.DealerCode)
                        End If
                    End If
                End If
            End If
            Me.dgvProofField.DataSource = Nothing
            ' Columns are rebuilt before rows are added by hand. Each row below adds four cells in
            ' this order: name, value, DataTypeID, ProofFieldID. That order must match the
            ' columns, and validation reads the type from index 2.
            CreateGridColumnStyle()

            If intProofCategoryID <> 0 And iProofID = 0 Then
                ' The copy is filtered by deleting rows of other categories. Only rows of the
                ' chosen category become grid rows, with empty value cells.
                dsProofFieldCopy = dsProofField.Copy
                For Each dr As DataRow In dsProofFieldCopy.Tables(0).Rows
                    If dr("ProofCategoryID") <> intProofCategoryID Then
                        dr.Delete()
                    Else

                        Dim gdr As New DataGridViewRow
                        Dim gdCell As DataGridViewCell
                        gdCell = New DataGridViewTextBoxCell
                        gdCell.Value = dr("ProofFieldName")
                        gdr.Cells.Add(gdCell)
                        If dr("DataTypeID") = DataType.DateTime Then
                            ' Date and month-year fields get a calendar cell, so the user picks a
                            ' date instead of typing free text.
                            gdCell = New CalendarCell
                            CType(gdCell, CalendarCell).Style.Format = "dd'/'MM'/'yyyy"

                        ElseIf dr("DataTypeID") = DataType.MonthYear Then
                            gdCell = New Calritro.View.Common.CalendarCell
                            CType(gdCell, CalendarCell).Style.Format = "MM/yyyy"
                        Else
                            gdCell = New DataGridViewTextBoxCell
                        End If

                        gdr.Cells.Add(gdCell)

                        gdCell = New DataGridViewTextBoxCell
                        gdCell.Value = dr("DataTypeID")
                        gdr.Cells.Add(gdCell)

                        gdCell = New DataGridViewTextBoxCell
                        gdCell.Value = dr("ProofFieldID")
                        gdr.Cells.Add(gdCell)

                        dgvProofField.Rows.Add(gdr)

                    End If
                Next
            ElseIf intProofCategoryID <> 0 And iProofID <> 0 Then
                dsProofFieldCopy = dsProofField.Copy
                For Each dr As DataRow In dsProofFieldCopy.Tables(0).Rows
                    If dr("ProofCategoryID") <> intProofCategoryID Then
                        dr.Delete()
                    Else
                        For Each drx As DataRow In dsProofFieldValue.Tables(0).Rows
                            If dr("ProofFieldID") = drx("ProofFieldID") Then

                                Dim gdr As New DataGridViewRow
                                Dim gdCell As DataGridViewCell
                                gdCell = New DataGridViewTextBoxCell
                                gdCell.Value = dr("ProofFieldName")
                                gdr.Cells.Add(gdCell)
                                If dr("DataTypeID") = DataType.DateTime Then
                                    gdCell = New CalendarCell

                                    CType(gdCell, CalendarCell).Style.Format = "dd'/'MM'/'yyyy"
                                    If Not (drx("ProofFieldValue") Is Nothing OrElse IsDBNull(drx("ProofFieldValue")) OrElse Trim(drx("ProofFieldValue")) = "") Then
                                        ' Stored date values are read as day/month/year, with the
                                        ' culture's separator or a slash. Blank,
                                        ' null or DBNull values leave the cell empty instead of
                                        ' being parsed.
                                        CType(gdCell, CalendarCell).Value = Date.ParseExact(drx("ProofFieldValue").ToString, {"dd/MM/yyyy", "dd'/'MM'/'yyyy"}, Nothing, System.Globalization.DateTimeStyles.None)
                                    End If
                                ElseIf dr("DataTypeID") = DataType.CardType Then
                                    ' Card-type fields show the readable description but keep the
                                    ' raw stored value in Tag.
                                    gdCell = New DataGridViewTextBoxCell
                                    gdCell.Value = drx("ProofFieldValueDescription")
                                    gdCell.Tag = drx("ProofFieldValue")
                                ElseIf dr("DataTypeID") = DataType.BillType Then
                                    ' Bill-type fields get an empty text cell; the stored value is
                                    ' not shown.
                                    gdCell = New DataGridViewTextBoxCell
                                ElseIf dr("DataTypeID") = DataType.MonthYear Then
                                    gdCell = New CalendarCell
                                    CType(gdCell, CalendarCell).Style.Format = "MM/yyyy"
                                    ' Blank, null or DBNull values leave the month-year cell
                                    ' empty. Other values are parsed as month and year only, so
                                    ' the day becomes the 1st.
                                    If Not (drx("ProofFieldValue") Is Nothing OrElse IsDBNull(drx("ProofFieldValue")) OrElse Trim(drx("ProofFieldValue")) = "") Then
                                        CType(gdCell, CalendarCell).Value = Date.ParseExact(drx("ProofFieldValue").ToString, "MM/yyyy", Nothing)
                                    End If
                                Else
                                    ' All other data types show the stored value as plain text.
                                    gdCell = New DataGridViewTextBoxCell
                                    gdCell.Value = drx("ProofFieldValue")
                                End If

                                gdr.Cells.Add(gdCell)

                                gdCell = New DataGridViewTextBoxCell
                                gdCell.Value = dr("DataTypeID")
                                gdr.Cells.Add(gdCell)

                                gdCell = New DataGridViewTextBoxCell
                                gdCell.Value = dr("ProofFieldID")
                                gdr.Cells.Add(gdCell)

                                dgvProofField.Rows.Add(gdr)

                            End If
                        Next
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Validates only the value column, and only fields whose type is Numeric. Setting Cancel keeps
    ''' the user in the cell until the entry is numeric or empty.
    ''' </summary>
    Private Sub dgvProofField_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)

        Try
            Select Case Me.dgvProofField.Columns(e.ColumnIndex).Name
                Case "ProofFieldValue"

                    If Not e.FormattedValue Is DBNull.Value Then
                        If e.FormattedValue <> "" Then
                            If dgvProofField.Item(2, e.RowIndex).Value = DataType.Numeric Then
                                ' The currency symbol is replaced with "0" before the check. With
                                ' a symbol of £, "£12.50" becomes "012.50", which passes.
                                If Not IsNumeric(Replace(e.FormattedValue.ToString, cSession.CurrencySymbol, "0")) Then
                                    MessageBox.Show("Value should be numeric.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    e.Cancel = True
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the existing (ported) number into the phone number unless the selected connection
    ''' definition says the network assigns the number. With no definitions or no selected ID, the
    ''' flag stays False and the text is copied.
    ''' </summary>
    Private Sub txtExistingPortPhoneNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim bEnableTxt As Boolean = False

            If dtConnectionDefinition IsNot Nothing Then
                If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    Dim _dr As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If _dr IsNot Nothing AndAlso _dr.Table.Rows.Count > 0 Then
                        If _dr("IsNetworkAssignsPhoneNumber") = True Then
                            bEnableTxt = True
                        Else
                            bEnableTxt = False
                        End If
                    End If
                End If
            End If
            If bEnableTxt = False Then
                txtPhoneNo.Text = txtExistingPortPhoneNo.Text
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dtpConnectionDate_ValueChanged(sender As Object, e As EventArgs)
        Try
            Dim NewDate As Object
            ' The renewal date is the connection date plus the duration in months; a duration of 0
            ' leaves it unchanged. Example: a 24-month duration moves renewal 24 months past the
            ' connection date.
            If Me.iConnectionDuration > 0 Then
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, Me.iConnectionDuration, dtpConnectionDate.Value)
                ' For an upgrade, the days remaining on the existing connection are added on top,
                ' and bRemainingDaysAdded records that this was done.
                If Me.tConnectionType = ConnectionTypes.UPGRADE Then
                    NewDate = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, Me.txtPhoneNo.Text, Me.iNetworkID, Me.dtpConnectionDate.Value, 0)
                    Me.dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, NewDate, dtpConnectionRenewalDate.Value)
                    bRemainingDaysAdded = True
                End If

                ' Flags the change so that leaving the connection date picker shows the notice
                ' once.
                blChangeAltered = True
            End If
            If bIsEditConnection = False Then
                ' For a new connection, billing starts three days after the connection date.
                DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
            End If
            If bIsEditConnection = False Then

                DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Acts only after a value change that recalculated the renewal date. The flag is reset first,
    ''' so the notice appears once for each such change.
    ''' </summary>
    Private Sub dtpConnectionDate_Leave(sender As Object, e As EventArgs)
        Try
            If blChangeAltered = True Then
                blChangeAltered = False
            Else
                Exit Sub
            End If

            If iConnectionDefinitionID > 0 Then

                ' The notice is shown only when a connection definition is selected, bDisplayGP is
                ' set and date validation is not suppressed.
                If bDisplayGP And bStopValidateDate = False Then

                    MsgBox(mCommon.GetResourceString("frmConnectionWizard_GP_Change"), MsgBoxStyle.Information, "calritro connect")

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dtpConnectionRenewalDate_Leave(sender As Object, e As EventArgs)

        ' Resetting the flag makes the next mouse-down on the renewal picker run the user-right
        ' check again.
        bRenDateFocused = False

    End Sub

    Private Sub dtpConnectionRenewalDate_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If Not bRenDateFocused Then
                bRenDateFocused = True

                ' Without the right, the picker is redrawn and focus moves to the billing date, so
                ' the renewal date cannot be edited.
                If Not frmUserRightsValidate.VerifyUserRight(1160, 2, cSession.LogedInEmployeeID, True) Then
                    Me.dtpConnectionRenewalDate.Refresh()
                    Me.DtpBillingDate.Focus()

                    Exit Sub
                End If

                dtpConnectionRenewalDate.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub DtpBillingDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Stores the connection date, not the billing picker's value. The round-trip through
            ' dd-MMM-yyyy drops the time of day.
            dteBillingdate = CDate(Format(dtpConnectionDate.Value, "dd-MMM-yyyy"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtScanSerial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            ' Only Enter with a non-blank serial triggers the scan, and the handset/tariff
            ' restrictions are then re-evaluated against the result.
            If e.KeyCode = Keys.Enter And txtScanSerial.Text.Trim <> "" Then

                OnSerialNoScan()
                EnableDisableHandsetTariffRestriction()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbSIM_DropDownStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmbSIM_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)

    End Sub

    Private Sub txtSacnProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' The first block scans the trimmed product code. The second block runs even if the
            ' first one fails, since each has its own Try.
            If e.KeyCode = Keys.Enter And txtSacnProductCode.Text <> "" Then
                Call ScanInBarCode(txtSacnProductCode.Text.Trim)
                EnableDisableHandsetTariffRestriction()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' A SIM already chosen through the text box is checked against the combo
                    ' first, before any new selection is made.
                    If Not txtSelectedSIM.Tag Is Nothing Then
                        Dim lProduct As Product = CType(txtSelectedSIM.Tag, Product)
                        ' The combo already shows the chosen SIM, so nothing needs to change.
                        If cmbSIM.SelectedValue = lProduct.pProductID Then Exit Sub
                        ' A value of -1 in the combo clears the chosen SIM instead of selecting
                        ' one.
                        If cmbSIM.SelectedValue = -1 Then
                            txtSelectedSIM.Tag = Nothing
                            txtSelectedSIM.Text = ""
                            Exit Sub
                        End If
                    End If
                    ' Reached with no SIM chosen yet, or when the combo points at a different SIM.
                    Call SelectSim()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, vbInformation, "calritro connect")
        End Try
    End Sub


#End Region
End Class
