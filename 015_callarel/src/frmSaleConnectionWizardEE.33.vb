' Saves one proof entry from the wizard form and moves between the wizard's tabs. The save path
' depends on iProofID: zero builds a new proof, a customer link and field-value rows, and anything
' else updates the rows already loaded in dsProofEditEntry. Both paths send the changed rows to
' Common.oWS.ProofEntrySave. Values for a fixed set of field IDs are copied aside and blanked
' before that call, then sent through ProofFieldValueGlobal once the saved proof ID is known.
' After a successful save the entry controls are reset and iProofID goes back to zero, so the next
' save starts a new proof; the Next button validates the current tab before it advances.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region "Members"
    ''' <summary>
    ''' Used as the CustomerID of the proof-to-customer link row that a new proof creates.
    ''' </summary>
    Private Property iCustomerID As Integer
#End Region

    ''' <summary>
    ''' ShowMessages affects only the success message; the failure and exception messages always
    ''' appear. The Catch turns any exception into a message box, so the caller never sees a
    ''' failure.
    ''' </summary>
    Private Sub SaveOrAddProof(ByVal ShowMessages As Boolean)
        Try
            ' When validation fails, nothing is saved and the tables and controls are left as they
            ' are.
            If Not ValidateProofEntry() Then Exit Sub
            'To check this is a new proof or edit
            If iProofID = 0 Then
                ' A zero iProofID means the entry is a new proof, so fresh rows are built in
                ' dtProof, dtProofCustomer and the field-value table.
                Dim drProof As DataRow = dtProof.NewRow()
                drProof.Item("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                drProof.Item("Name") = txtProofName.Text
                drProof.Item("Description") = ""
                ' For a PDF, the raw pdfData bytes are stored as the document. The thumbnail comes
                ' from the imgProof preview, or from the noFile image if there is no preview. A
                ' clone is passed so the resize works on a copy and not on the shown image.
                If bPDF Then
                    drProof.Item("ProofDocument") = pdfData
                    drProof.Item("bPDFfile") = True
                    If Not imgProof Is Nothing Then
                        drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                Else
                    ' For an image file, imgProof is converted to the stored document. With no
                    ' image, the document is DBNull and the noFile image is used for the
                    ' thumbnail.
                    If Not imgProof Is Nothing Then
                        drProof.Item("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                        drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof.Item("ProofDocument") = DBNull.Value
                        drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                    drProof.Item("bPDFfile") = False
                End If
                
                drProof.Item("CreatedDate") = System.DateTime.Now
                drProof.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' A selected value of 0 means no category and is stored as DBNull.
                drProof.Item("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                ' Lower-casing keeps stored extensions uniform, so ".PDF" is saved as ".pdf".
                drProof.Item("FileExtension") = sExtension.ToLower
                drProof.Item("bCustomerProof") = 1
                ' The valid-till date is written only while the picker is checked; otherwise the
                ' column keeps its default.
                If dtpProofValidTill.Checked Then
                    drProof.Item("ProofValidTill") = dtpProofValidTill.Value
                End If
                ' The link row and the value rows below copy drProof's ProofID, which ties them to
                ' this proof inside the DataSet before the server returns the real ID.
                dtProof.Rows.Add(drProof)


                Dim drProofCustomer As DataRow = dtProofCustomer.NewRow()
                drProofCustomer.Item("ProofID") = drProof.Item("ProofID")
                drProofCustomer.Item("CustomerID") = iCustomerID
                drProofCustomer.Item("CreatedDate") = System.DateTime.Now
                drProofCustomer.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtProofCustomer.Rows.Add(drProofCustomer)

                ' Each save reads the table from dsProofFieldValue again, so dtProofFieldValue
                ' always points at that DataSet's table.
                dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")
                ' One value row is built for every grid row. Cell 3 holds the field ID, cell 1 the
                ' entered value, cell 2 a type code, and cell 1's Tag an alternate stored value.
                For Each drProofEntry As DataGridViewRow In dgvProofField.Rows
                    Dim drValue As DataRow = dtProofFieldValue.NewRow
                    drValue.Item("ProofID") = drProof.Item("ProofID")
                    drValue.Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(3).Value), Nothing, drProofEntry.Cells(3).Value)
                    If IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value) <> Nothing Then
                        ' Type 7 is parsed as a date and stored as day/month/four-digit year.
                        If CInt(drProofEntry.Cells(2).Value) = 7 Then
                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, Date.Parse(drProofEntry.Cells(1).Value).ToString("dd/MM/yyyy"))
                        ElseIf CInt(drProofEntry.Cells(2).Value) = 8 OrElse CInt(drProofEntry.Cells(2).Value) = 9 Then '08,09
                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Tag), Nothing, drProofEntry.Cells(1).Tag)
                            drValue.Item("ProofFieldValueDescription") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                        ElseIf CInt(drProofEntry.Cells(2).Value) = 10 Then
                            ' Type 10 keeps only the month and two-digit year, in "MM/yy" form.
                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, Date.Parse(drProofEntry.Cells(1).Value).ToString("MM/yy"))
                        Else
                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                        End If

                    Else
                        ' An empty cell stores Nothing as the value.
                        drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                    End If

                    drValue.Item("LastUpdatedDate") = System.DateTime.Now
                    dtProofFieldValue.Rows.Add(drValue)
                Next
                Dim dtReferenceField As DataTable = Nothing
                ' Rows for the listed field IDs are copied into dtReferenceField and then blanked
                ' in the main table. The main save sends empty strings for them, and the real
                ' values are sent after the save with the new proof ID.
                Dim refdr() As DataRow = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )")
                If refdr.Length > 0 Then
                    If dtReferenceField Is Nothing Then dtReferenceField = dtProofFieldValue.Clone()
                    For Each dr In refdr
                        dtReferenceField.ImportRow(dr)
                        dr.Item("ProofFieldValue") = ""
                    Next
                End If


                ' The field values are merged into the DataSet that owns dtProof, so the single
                ' GetChanges call below carries the proof, link and value rows together.
                dtProof.DataSet.Merge(dtProofFieldValue)
                dtProof.DataSet.Tables("tblProofFieldValue").Clear()
                dtProof.DataSet.GetChanges()
                dtProof.DataSet.Merge(dtProofFieldValue)

                ' ProofEntrySave returns the saved proof's ID, and a value above zero is treated
                ' as success.
                iProofID = Common.oWS.ProofEntrySave(dtProof.DataSet.GetChanges(), cSession.DealerCode)
                If iProofID > 0 Then
                    ' The put-aside reference rows receive the real ID before they go out in their
                    ' own DataSet.
                    If dtReferenceField IsNot Nothing AndAlso dtReferenceField.Rows.Count > 0 Then
                        For Each drRef As DataRow In dtReferenceField.Rows
                            drRef.Item("ProofID") = iProofID
                        Next
                        Dim dsReferenceField As New DataSet
                        dsReferenceField.Merge(dtReferenceField)
                        ProofFieldValueGlobal(dsReferenceField)
                    End If
                    ' Clearing each table and accepting the changes stops a later GetChanges from
                    ' sending these rows again.
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                    dtProof.Clear()
                    dtProof.AcceptChanges()
                    dtProofCustomer.Clear()
                    dtProofCustomer.AcceptChanges()
                    ' The connection row records the saved proof in dtProofConnection. That table
                    ' is not cleared here, so its rows build up across saves.
                    Dim drProofConnection As DataRow = dtProofConnection.NewRow()
                    drProofConnection.Item("ProofID") = iProofID
                    drProofConnection.Item("CreatedDate") = DateTime.Now
                    drProofConnection.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtProofConnection.Rows.Add(drProofConnection)

                    If ShowMessages Then
                        MsgBox("Proof(s) successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    End If
                    ' Refreshes the proof list and resets the entry controls. The preview image is
                    ' disposed before its reference is dropped.
                    PopulateProofView()
                    txtProofName.Text = ""
                    If Not picProofPreview.Image Is Nothing Then
                        picProofPreview.Image.Dispose()
                    End If
                    picProofPreview.Image = Nothing
                    imgProof = Nothing
                    ' Setting iProofID back to zero makes the next save take the new-proof path.
                    iProofID = 0
                    cmbProofCategory.SelectedIndex = -1
                    dtpProofValidTill.Checked = False
                Else
                    ' On failure, the rows added above stay in their tables and the controls keep
                    ' their values.
                    MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                'In the case this is an edit'

                If Not IsNothing(dsProofEditEntry.Tables("tblProof")) Then
                    If dsProofEditEntry.Tables("tblProof").Rows.Count > 0 Then
                        ' An edit updates only the first tblProof row in place. If that table is
                        ' missing or empty, nothing is saved and no message appears.
                        Dim drProof As DataRow = dsProofEditEntry.Tables("tblProof").Rows(0)
                        drProof.Item("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                        drProof.Item("Name") = txtProofName.Text
                        drProof.Item("Description") = ""

                        ' The edit path always treats the document as an image; if there is no
                        ' imgProof, the stored document is cleared and the noFile thumbnail is
                        ' used.
                        If Not imgProof Is Nothing Then
                            drProof.Item("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                            drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        Else
                            drProof.Item("ProofDocument") = DBNull.Value
                            drProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone, Image), sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        End If

                        drProof.Item("UpdatedDate") = System.DateTime.Now
                        drProof.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drProof.Item("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                        drProof.Item("FileExtension") = drProof.Item("FileExtension")
                        drProof.Item("bCustomerProof") = 1
                        If dtpProofValidTill.Checked Then
                            drProof.Item("ProofValidTill") = dtpProofValidTill.Value
                        End If

                        ' Adds an empty copy of the customer-link table's schema when the edit
                        ' DataSet lacks one, so the DataSet has the same tables as a new save.
                        If dsProofEditEntry.Tables(dtProofCustomer.TableName) Is Nothing Then dsProofEditEntry.Tables.Add(dtProofCustomer.Clone())


                        dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")
                        ' Each grid row looks for the existing value row with the same
                        ' ProofFieldID and updates it in place. A grid row whose field ID isn't in
                        ' the table changes nothing, because the new row from NewRow is never
                        ' added.
                        For Each drProofEntry As DataGridViewRow In dgvProofField.Rows
                            Dim drValue As DataRow = dtProofFieldValue.NewRow
                            For x = 0 To dtProofFieldValue.Rows.Count - 1
                                ' Under Option Compare Text, string field IDs match without regard
                                ' to case.
                                If dtProofFieldValue.Rows(x).Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(3).Value), Nothing, drProofEntry.Cells(3).Value) Then
                                    drValue = dsProofFieldValue.Tables("tblProofFieldValue").Rows(x)
                                    drValue.Item("ProofFieldDataID") = dtProofFieldValue.Rows(x).Item("ProofFieldDataID")

                                    drValue.Item("ProofID") = drProof.Item("ProofID")
                                    drValue.Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(3).Value), Nothing, drProofEntry.Cells(3).Value)
                                    If IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value) <> Nothing Then
                                        If CInt(drProofEntry.Cells(2).Value) = 7 Then
                                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, Date.Parse(drProofEntry.Cells(1).Value).ToString("dd/MM/yyyy"))
                                        ElseIf CInt(drProofEntry.Cells(2).Value) = 8 OrElse CInt(drProofEntry.Cells(2).Value) = 9 Then
                                            ' For types 8 and 9, the Tag is preferred as the
                                            ' stored value, with the shown text used when the Tag
                                            ' is empty.
                                            If IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Tag), Nothing, drProofEntry.Cells(1).Tag) = Nothing Then
                                                drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                                            Else
                                                drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Tag), Nothing, drProofEntry.Cells(1).Tag)
                                            End If
                                            drValue.Item("ProofFieldValueDescription") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                                        ElseIf CInt(drProofEntry.Cells(2).Value) = 10 Then
                                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, Date.Parse(drProofEntry.Cells(1).Value).ToString("MM/yy"))

                                        Else

                                            drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                                        End If
                                    Else
                                        drValue.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(drProofEntry.Cells(1).Value), Nothing, drProofEntry.Cells(1).Value)
                                    End If

                                    drValue.Item("LastUpdatedDate") = System.DateTime.Now
                                End If
                            Next
                        Next
                        Dim dtReferenceField As DataTable = Nothing
                        ' Reference rows are gathered only when the value table holds changes, so
                        ' an edit that changed no values sends none through ProofFieldValueGlobal.
                        If Not dtProofFieldValue.GetChanges() Is Nothing Then
                            If dtReferenceField Is Nothing Then dtReferenceField = dtProofFieldValue.Clone()
                            Dim refdr() As DataRow = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )")
                            If refdr.Length > 0 Then
                                For Each dr In refdr
                                    dtReferenceField.ImportRow(dr)
                                    dr.Item("ProofFieldValue") = ""
                                Next
                            End If
                        End If


                        ' Only rows that changed in the edit DataSet, including the merged field
                        ' values, are sent to the service.
                        dsProofEditEntry.Merge(dtProofFieldValue)
                        Dim iSavedProofID As Integer = Common.oWS.ProofEntrySave(dsProofEditEntry.GetChanges(), cSession.DealerCode)

                        If iSavedProofID > 0 Then
                            ' The returned ID is stored in iProofID so the reference rows can be
                            ' stamped with it.
                            iProofID = iSavedProofID
                            If dtReferenceField IsNot Nothing AndAlso dtReferenceField.Rows.Count > 0 Then
                                For Each drRef As DataRow In dtReferenceField.Rows
                                    drRef.Item("ProofID") = iProofID
                                Next
                                Dim dsReferenceField As New DataSet
                                dsReferenceField.Merge(dtReferenceField)
                                ProofFieldValueGlobal(dsReferenceField)
                            End If

                            dtProofFieldValue.Clear()
                            dtProofFieldValue.AcceptChanges()
                            dsProofEditEntry.GetChanges()
                            ' Dropping dsProofEditEntry means it must be loaded again before
                            ' another edit can run.
                            dsProofEditEntry = Nothing
                            If ShowMessages Then
                                MsgBox("Proof(s) successfully updated.", MsgBoxStyle.Information, "calritro connect")
                            End If
                            PopulateProofView()
                            txtProofName.Text = ""
                            If Not picProofPreview.Image Is Nothing Then
                                picProofPreview.Image.Dispose()
                            End If
                            picProofPreview.Image = Nothing
                            imgProof = Nothing
                            iProofID = 0
                            cmbProofCategory.SelectedIndex = -1
                            dtpProofValidTill.Checked = False
                        Else
                            MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                        End If

                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Moves back one tab; on the first tab it does nothing.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try

            ' The index check keeps SelectedIndex from going below zero.
            If tcConectionWizard.SelectedIndex > 0 Then
                tcConectionWizard.SelectedIndex -= 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' The flag is set before validation so ValidateTabsOnChange can tell that the Next
            ' button started the change. It is not reset here.
            bNextButtonTabchange = True
            ' The current index chooses which tab is validated: 0 customer, 1 proofs, 2 credit
            ' check. On any later tab, tpPreviousTabPage keeps its earlier value.
            If tcConectionWizard.SelectedIndex = 2 Then tpPreviousTabPage = TabPages.tpCreditCheck
            If tcConectionWizard.SelectedIndex = 1 Then tpPreviousTabPage = TabPages.tpProofs
            If tcConectionWizard.SelectedIndex = 0 Then tpPreviousTabPage = TabPages.tpCustomer

            ' The wizard moves on only when validation passes and a later tab exists; for example,
            ' index 1 of four tabs becomes 2, while the last tab stays selected.
            If ValidateTabsOnChange() Then
                Dim iIndex As Integer = 0
                iIndex = tcConectionWizard.SelectedIndex
                iIndex += 1
                If iIndex < tcConectionWizard.TabCount Then
                    tcConectionWizard.SelectedIndex = iIndex
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
