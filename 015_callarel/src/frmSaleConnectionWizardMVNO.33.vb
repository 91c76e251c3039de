' The Proof tab's save button turns the form's inputs into new or updated proof rows and sends
' them to ProofEntrySave. The wizard's other buttons move between tabs, close the form, handle
' scans and open the insurance dialog. iProofID chooses the path: zero builds new rows in dtProof,
' dtProofCustomer and dtProofFieldValue, and any other value edits the row loaded in
' dsProofEditEntry. Field values for a fixed list of field IDs are copied into a separate table
' and blanked before the main save. After a positive proof ID comes back, those copies are passed
' to ProofFieldValueGlobal. On success the tables and controls are reset and iProofID goes back to
' zero, so the next click starts a new entry. Option Compare Text makes the string comparisons in
' this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Proof Tab Variables"

#End Region

    'Proof Tab----------
    Private Sub btnProofSaveAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofSaveAdd.Click
        Try
            ' When ValidateProofEntry returns False nothing has been built or sent yet, so no
            ' table is left half-filled.
            If ValidateProofEntry() = False Then
                Exit Sub
            End If

            ' Zero means a new proof. Any other value means a proof was loaded for editing, and
            ' the edit branch then works on dsProofEditEntry.
            If iProofID = 0 Then 'For New Entry
                Dim drProofFieldValue As DataRow
                Dim drProof, drProofCustomer As DataRow
                drProof = dtProof.NewRow
                drProof("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                drProof("Name") = txtProofName.Text
                drProof("Description") = String.Empty
                ' For a PDF, pdfData is stored as it is. The thumbnail comes from imgProof when
                ' there is one, otherwise from the noFile image. Both are cloned before
                ' ResizeImage is given them.
                If bPDF = True Then
                    drProof("ProofDocument") = pdfData
                    drProof("bPDFfile") = True
                    If imgProof IsNot Nothing Then
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                Else
                    ' For a non-PDF, the document is ConvertImage of imgProof, or DBNull when no
                    ' image was loaded. The thumbnail falls back to noFile the same way.
                    If imgProof IsNot Nothing Then
                        drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof("ProofDocument") = DBNull.Value
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                    drProof("bPDFfile") = False
                End If
                drProof("CreatedDate") = DateTime.Now
                drProof("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' A category value of 0 is stored as DBNull instead of as a category ID.
                drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                ' The extension is stored lower-case, so ".PDF" and ".pdf" are saved the same.
                drProof("FileExtension") = sExtension.ToLower
                drProof("bCustomerProof") = 1
                ' ProofValidTill is written only when the picker is checked. Otherwise the column
                ' keeps the new row's default.
                If dtpProofValidTill.Checked Then
                    drProof("ProofValidTill") = dtpProofValidTill.Value
                End If
                dtProof.Rows.Add(drProof)


                ' Links the new proof to iCustomerID, using whatever ProofID the proof row holds
                ' after Rows.Add.
                drProofCustomer = dtProofCustomer.NewRow
                drProofCustomer("ProofID") = drProof("ProofID")
                drProofCustomer("CustomerID") = iCustomerID
                drProofCustomer("CreatedDate") = DateTime.Now
                drProofCustomer("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtProofCustomer.Rows.Add(drProofCustomer)

                ' From here on dtProofFieldValue is the tblProofFieldValue table of
                ' dsProofFieldValue, so the rows added below land in that dataset.
                dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

                ' One field-value row is added per grid row. Cells(3) gives the field ID, Cells(1)
                ' the entered value and Cells(2) a type code. Empty cells become Nothing.
                For Each dgvRow As DataGridViewRow In dgvProofField.Rows
                    drProofFieldValue = dtProofFieldValue.NewRow
                    drProofFieldValue("ProofID") = drProof("ProofID")
                    drProofFieldValue("ProofFieldID") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(3).Value), Nothing, dgvRow.Cells(3).Value)

                    ' This check only decides whether type formatting applies. When the value cell
                    ' is empty, both branches store Nothing.
                    If IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value) <> Nothing Then

                        ' Type 7 is parsed with DateTime.Parse and stored as day/month/four-digit
                        ' year, and type 10 keeps only month/four-digit year. Text that can't be
                        ' parsed throws and ends in the Catch message.
                        If CType(dgvRow.Cells(2).Value, Integer) = 7 Then
                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, DateTime.Parse(CType(dgvRow.Cells(1).Value, String)).ToString("dd/MM/yyyy"))
                        ElseIf CType(dgvRow.Cells(2).Value, Integer) = 10 Then
                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, DateTime.Parse(CType(dgvRow.Cells(1).Value, String)).ToString("MM/yyyy"))
                        Else
                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value)
                        End If

                    Else
                        drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value)
                    End If


                    drProofFieldValue("LastUpdatedDate") = DateTime.Now
                    dtProofFieldValue.Rows.Add(drProofFieldValue)
                Next


                Dim dRows() As DataRow  'Step 1

                ' Picks the field-value rows whose ProofFieldID is in this fixed list. These rows
                ' are the ones split off below.
                dRows = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )") 'Step

                Dim dtSplit As DataTable
                ' dtSplit gets the schema of dtProofFieldValue, with no rows, only when at least
                ' one row matched. Otherwise it stays Nothing and the check after the save skips
                ' it.
                If dRows.Length > 0 Then
                    If dtSplit Is Nothing Then
                        dtSplit = dtProofFieldValue.Clone
                    End If

                    ' Each matching row is copied with its real value, then blanked to "" in
                    ' dtProofFieldValue. The main save therefore carries empty values for these
                    ' fields, and the real values travel later through ProofFieldValueGlobal.
                    For Each rowTemp As DataRow In dRows '/ Step 2
                        dtSplit.ImportRow(rowTemp)
                        rowTemp("ProofFieldValue") = ""
                    Next

                End If

                ' After the merge, clear and second merge, tblProofFieldValue in dtProof.DataSet
                ' holds what dtProofFieldValue holds when the last Merge runs.
                dtProof.DataSet.Merge(dtProofFieldValue)
                dtProof.DataSet.Tables("tblProofFieldValue").Clear()
                dtProof.DataSet.GetChanges()
                dtProof.DataSet.Merge(dtProofFieldValue)

                ' Only added or changed rows are sent, with the dealer code. The returned ID
                ' replaces iProofID, and a value above zero is treated as success.
                iProofID = Common.oWS.ProofEntrySave(dtProof.DataSet.GetChanges, cSession.DealerCode)

                If iProofID > 0 Then
                    ' The split rows were copied before the save, so each one is given the
                    ' returned proof ID before ProofFieldValueGlobal receives them.
                    If dtSplit IsNot Nothing AndAlso dtSplit.Rows.Count > 0 Then
                        For Each rowTemp As DataRow In dtSplit.Rows
                            rowTemp("ProofID") = iProofID
                        Next

                        Dim dsTemp As New DataSet
                        dsTemp.Merge(dtSplit)
                        ProofFieldValueGlobal(dsTemp)

                    End If

                    ' Each table is cleared and then AcceptChanges is called, so no row from this
                    ' save is still marked as a change when GetChanges runs on the next save.
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                    dtProof.Clear()
                    dtProof.AcceptChanges()
                    dtProofCustomer.Clear()
                    dtProofCustomer.AcceptChanges()

                    ' A row linking the saved proof is added to dtProofConnection. Unlike the
                    ' tables above, it is not cleared here.
                    Dim drProofConnection As DataRow
                    drProofConnection = dtProofConnection.NewRow()
                    drProofConnection("ProofID") = iProofID
                    drProofConnection("CreatedDate") = DateTime.Now
                    drProofConnection("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtProofConnection.Rows.Add(drProofConnection)

                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                    bSaveStatus = True
                    PopulateProofView()
                    txtProofName.Text = ""
                    ' The old preview image is disposed before the reference is dropped, so its
                    ' resources are released now instead of being left to the garbage collector.
                    If Not picProofPreview.Image Is Nothing Then
                        picProofPreview.Image.Dispose()
                    End If
                    picProofPreview.Image = Nothing
                    imgProof = Nothing
                    ' Resetting to zero sends the next click down the new-entry branch.
                    iProofID = 0
                    cmbProofCategory.SelectedIndex = -1
                    cmbProofType.SelectedIndex = -1
                    dtpProofValidTill.Value = System.DateTime.Now
                    dtpProofValidTill.Checked = False
                Else
                    ' RejectChanges removes the rows added in this click and rolls back changed
                    ' ones, so a retry rebuilds them from the controls.
                    dtProof.RejectChanges()
                    dtProofCustomer.RejectChanges()
                    dtProofFieldValue.RejectChanges()
                    iProofID = 0
                    mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else  'Edit Entry
                ' Without a tblProof table holding at least one row, the edit branch does nothing
                ' and shows no message.
                If Not IsNothing(dsProofEditEntry.Tables("tblProof")) Then
                    If dsProofEditEntry.Tables("tblProof").Rows.Count > 0 Then
                        Dim drProof As DataRow

                        ' The first row of tblProof is taken as the proof being edited.
                        drProof = dsProofEditEntry.Tables("tblProof").Rows(0)
                        drProof("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                        drProof("Name") = txtProofName.Text
                        drProof("Description") = String.Empty
                        ' A stored PDF keeps its document and thumbnail. Otherwise the document is
                        ' rebuilt from imgProof, or set to DBNull when imgProof is Nothing.
                        If Not IsDBNull(drProof("bPDFfile")) AndAlso CBool(drProof("bPDFfile")) Then
                            ' The stored PDF document and thumbnail stay as they are.
                        ElseIf imgProof IsNot Nothing Then
                            drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                            drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        Else
                            drProof("ProofDocument") = DBNull.Value
                            drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        End If
                        drProof("UpdatedDate") = DateTime.Now
                        drProof("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                        drProof("FileExtension") = drProof("FileExtension")
                        drProof("bCustomerProof") = 1
                        If dtpProofValidTill.Checked Then
                            drProof("ProofValidTill") = dtpProofValidTill.Value
                        End If
                        ' When dsProofEditEntry has no table named like dtProofCustomer, an empty
                        ' copy of its schema is added.
                        If dsProofEditEntry.Tables(dtProofCustomer.TableName) Is Nothing Then dsProofEditEntry.Tables.Add(dtProofCustomer.Clone)

                        dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

                        Dim drProofFieldValue As DataRow

                        ' For each grid row, the existing field-value rows are searched for the
                        ' same ProofFieldID and the match is updated in place. A grid row with no
                        ' matching stored field changes nothing, because the row from NewRow is
                        ' never added.
                        For Each dgvRow As DataGridViewRow In dgvProofField.Rows

                            drProofFieldValue = dtProofFieldValue.NewRow

                            For iCount As Integer = 0 To dtProofFieldValue.Rows.Count - 1

                                ' An empty field-ID cell is compared as Nothing.
                                If dtProofFieldValue.Rows(iCount).Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(3).Value), Nothing, dgvRow.Cells(3).Value) Then
                                    ' dtProofFieldValue was set to this same table above, so index
                                    ' iCount addresses the row just matched.
                                    drProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue").Rows(iCount)
                                    drProofFieldValue("ProofFieldDataID") = dtProofFieldValue.Rows(iCount).Item("ProofFieldDataID")
                                    drProofFieldValue("ProofID") = drProof("ProofID")
                                    drProofFieldValue("ProofFieldID") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(3).Value), Nothing, dgvRow.Cells(3).Value)

                                    If IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value) <> Nothing Then

                                        If CType(dgvRow.Cells(2).Value, Integer) = 7 Then
                                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, DateTime.Parse(CType(dgvRow.Cells(1).Value, String)).ToString("dd/MM/yyyy"))
                                        ElseIf CType(dgvRow.Cells(2).Value, Integer) = 10 Then
                                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, DateTime.Parse(CType(dgvRow.Cells(1).Value, String)).ToString("MM/yyyy"))
                                        Else
                                            drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value)
                                        End If

                                    Else
                                        drProofFieldValue("ProofFieldValue") = IIf(Common.IsNullOrEmpty(dgvRow.Cells(1).Value), Nothing, dgvRow.Cells(1).Value)
                                    End If

                                    drProofFieldValue("LastUpdatedDate") = DateTime.Now

                                End If

                            Next

                        Next
                        Dim dtSplit As DataTable
                        ' The split happens only when the field-value table has pending changes.
                        ' Otherwise dtSplit stays Nothing and ProofFieldValueGlobal is skipped
                        ' after the save.
                        If Not dtProofFieldValue.GetChanges Is Nothing Then
                            If dtSplit Is Nothing Then
                                dtSplit = dtProofFieldValue.Clone
                            End If

                            Dim dRows() As DataRow  'Step 1

                            ' Uses the same field-ID list as the new-entry path, with the same
                            ' copy-then-blank step.
                            dRows = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )") 'Step

                            If dRows.Length > 0 Then
                                For Each rowTemp As DataRow In dRows '/ Step 2
                                    dtSplit.ImportRow(rowTemp)
                                    rowTemp("ProofFieldValue") = ""
                                Next

                            End If


                        End If

                        ' Merging the field values into dsProofEditEntry lets one GetChanges call
                        ' carry both the edited proof row and its changed field values.
                        dsProofEditEntry.Merge(dtProofFieldValue)

                        ' The result goes into its own variable, so a failed save leaves iProofID
                        ' holding the loaded proof's ID.
                        Dim iSavedProofID As Integer = Common.oWS.ProofEntrySave(dsProofEditEntry.GetChanges, cSession.DealerCode)


                        If iSavedProofID > 0 Then
                            iProofID = iSavedProofID


                            If dtSplit IsNot Nothing AndAlso dtSplit.Rows.Count > 0 Then
                                For Each rowTemp As DataRow In dtSplit.Rows
                                    rowTemp("ProofID") = iProofID
                                Next

                                Dim dsTemp As New DataSet
                                dsTemp.Merge(dtSplit)
                                ProofFieldValueGlobal(dsTemp)

                            End If

                            dtProofFieldValue.Clear()
                            dtProofFieldValue.AcceptChanges()
                            dsProofEditEntry.GetChanges()
                            ' dsProofEditEntry is dropped after success. iProofID is reset below,
                            ' so the next click takes the new-entry branch, which does not use it.
                            dsProofEditEntry = Nothing
                            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                            ' After an edit the flag is set False, where a new entry sets it True.
                            bSaveStatus = False
                            PopulateProofView()
                            txtProofName.Text = ""
                            If Not picProofPreview.Image Is Nothing Then
                                picProofPreview.Image.Dispose()
                            End If
                            picProofPreview.Image = Nothing
                            imgProof = Nothing
                            iProofID = 0
                            cmbProofCategory.SelectedIndex = -1
                            cmbProofType.SelectedIndex = -1
                            dtpProofValidTill.Value = System.DateTime.Now
                            dtpProofValidTill.Checked = False
                        Else
                            ' On failure the edited rows and iProofID are kept as they are, so
                            ' clicking again retries the same edit.
                            mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            ' Any exception in either branch is shown as a message, and the form stays open.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        Try
            ' Moves back one tab and stays put on the first tab.
            If tcConectionWizard.SelectedIndex > 0 Then
                tcConectionWizard.SelectedIndex -= 1
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Try

            ' The flag is set before ValidateTabsOnChange runs, so any code that reads it during
            ' this click sees True.
            bNextButtonTabchange = True
            If ValidateTabsOnChange() Then

                Dim iTabIndex As Integer
                iTabIndex = 0
                iTabIndex = tcConectionWizard.SelectedIndex

                iTabIndex = iTabIndex + 1
                ' The index is moved only while it stays in range. With five tabs and the last one
                ' selected, 5 is not below 5, so the selection stays.
                If iTabIndex < tcConectionWizard.TabCount Then
                    tcConectionWizard.SelectedIndex = iTabIndex
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            OnGoToSaleOrder()

        Catch ex As Exception
            ' Unlike the other handlers, an exception here is rethrown to the caller instead of
            ' shown in a message box.
            Throw ex
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Under Option Compare Text the title match is case-insensitive. In edit mode an empty
            ' phone number stops the close.
            If Me.Text = "edit connection" And txtPhoneNo.Text = "" Then
                mCommon.MsgBox("Please fill the phone number before closing the wizard!", MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            ' Validate3SaleBeforeCancel can also stop the close. Only when both checks pass is the
            ' dialog result set to Abort.
            If Not Validate3SaleBeforeCancel() Then
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnScanSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Blank or whitespace-only input is ignored, and OnSerialNoScan is not called.
            If txtScanSerial.Text.Trim <> "" Then
                OnSerialNoScan()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnScanProductCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The trimmed product code is what ScanInBarCode receives, so surrounding spaces from
            ' the scanner are dropped.
            If txtSacnProductCode.Text.Trim <> "" Then
                ScanInBarCode(txtSacnProductCode.Text.Trim)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnViewInsurance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewInsurance.Click
        Try
            Dim pProductID As Integer
            Dim iSeletecdItemCount As Integer = 0
            ' Index 0 is treated as no insurance chosen, and the handler exits.
            If cmbInsurance.SelectedIndex = 0 Then
                Exit Sub
            Else

                iSeletecdItemCount = cmbInsurance.SelectedIndex
                ' The selected item's ID is used as the service ID, and its ItemData, read below
                ' as a Product, supplies the business process ID.
                Dim iServiceID As Integer = CType(cmbInsurance.Items(iSeletecdItemCount), cListItems).ID
                Dim iSupplierID As Integer
                Dim iSupplierFee As Decimal
                Dim productItem As Product
                Dim pBusinessProcessID As Integer
                ' While a connection is being loaded GetSupplier is used. Otherwise
                ' GetRestrictedSupplier picks the supplier.
                If bIsLoadingConnection Then
                    iSupplierID = GetSupplier(iServiceID, iSupplierFee, 0D)
                Else
                    iSupplierID = GetRestrictedSupplier(iServiceID, iSupplierFee, 0, 0D)
                End If

                With CType(cmbInsurance.Items(iSeletecdItemCount), cListItems)
                    productItem = CType(.ItemData, Product)
                    pBusinessProcessID = productItem.pEBusinessProcessID
                End With


                ' Index 0 already exited above, so this check is always true here.
                If cmbInsurance.SelectedIndex <> 0 Then
                    oInsurance = SetInsuranceData(pBusinessProcessID, iServiceID, iSupplierID)
                    ' The insurance data, cast to cWCS, and drSaleCustomer go to a modal dialog,
                    ' which is disposed once it closes.
                    Dim frmInsurance As New frmInsurance(CType(oInsurance, cWCS), drSaleCustomer)
                    frmInsurance.CalritroOwner = Me
                    frmInsurance.ShowDialog()
                    frmInsurance.Dispose()
                End If
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
