' Runs the dealer form's save, its documentation (proof) tab, tab switching, logo choice and
' bank-detail check. Saving checks the inputs, warns on a VAT number another dealer already uses,
' checks bank and user name, saves, and then resets every "...Copy" DataSet to the just-saved
' working data. The proof handlers share imgProof, pdfData, sExtension and iProofID. Acquiring a
' scan sets the image and zeroes iProofID so the next save inserts a new proof; a nonzero iProofID
' together with dsProofEditEntry makes the save update that proof instead. Option Compare Text
' makes the "=" and Select Case string tests here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports calritro.Printing

Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web


Imports Spire.Pdf


Partial Public Class frmDealer
    Inherits frmBase

    ''' <summary>
    ''' Saves the dealer only after every check passes; any check that fails or is declined leaves
    ''' the data unsaved and the snapshots untouched.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Dim sMsg As String
        Dim dsCustomer As DataSet
        Dim dr() As DataRow

        ' The outer handler only sees exceptions raised while the inner Catch shows its message.
        Try
            Try
                ' When InputValidation returns False, sMsg holds the text shown to the user in the
                ' Else branch.
                If InputValidation(sMsg) Then

                    If txtCompanyVatNo.Text.Trim & "" <> "" Then
                        dsCustomer = Common.oWS.DealerSearchWithVatNumberForDisplay("", "", "", "", "", "", True, "", "", "", 0, "", "", False, "", 0, 0, "", "", cSession.LogedInEmployeeID, txtCompanyVatNo.Text, 0, cSession.DealerCode, 0, False, True)
                        If Not dsCustomer Is Nothing AndAlso dsCustomer.Tables.Count > 0 Then
                            ' Excludes the dealer being edited, so its own VAT number does not
                            ' count as a duplicate. If the VAT number matches only dealer 12 while
                            ' dealer 12 is open, no rows come back and there is no prompt.
                            dr = dsCustomer.Tables(0).Select("CustomerID<>" & miDealerID)
                            If dr.Length > 0 Then
                                ' Answering No stops before any saving. Yes carries on despite the
                                ' shared VAT number.
                                If mCommon.MsgBox("VAT number is already used for other dealer. Do you want to proceed?", MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.No Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    If IsValidBankInfo() = False Then Exit Sub

                    'if user name or email already exists exit function 
                    If IsValidUserName() = False Then Exit Sub
                    ' Snapshots below are taken only after SaveData returns, so they reflect what
                    ' was just saved.
                    SaveData(False)
                    SetValuesToAddressList()
                    ' The delete button's visibility follows mbDeletedCustomer as it stands after
                    ' the save.
                    If mbDeletedCustomer = True Then
                        btnCusDelete.Visible = True
                    Else
                        btnCusDelete.Visible = False
                    End If
                    ' Copy gives independent snapshots, so later edits to the working DataSets do
                    ' not alter them.
                    mdsDealerCopy = mdsDealer.Copy
                    mdsContactCopy = mdsContact.Copy
                    mdsAddressCopy = mdsAddress.Copy
                    mdsContactComunicationCopy = mdsContactComunication.Copy
                    mdsDealerNerworkCopy = mdsDealerNerwork.Copy
                    mdsTypeCopy = mdsType.Copy
                    mdsSharedAccountManagerCopy = mdsSharedAccountManager.Copy
                    mdsBankCopy = mdsBank.Copy
                    ' Reapplies bold formatting only when the notes tab (index 8) is the one
                    ' showing.
                    If tcCustomer.SelectedIndex = 8 Then
                        BoldText(txtComment.Text)
                    End If
                    txtComment.ReadOnly = bNoteEditRestricted
                    txtComment.BackColor = Color.White
                Else
                    mCommon.MsgBox(sMsg, MsgBoxStyle.Information, "calritro connect")
                End If
            Catch exp As Exception
                mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnProofAcquire_Click(sender As Object, e As System.EventArgs) Handles btnProofAcquire.Click
        Try
            ' Newer Windows versions use the shared scanning helper; older ones use oScanner. An
            ' OS version string such as 6.1.7601.0 compares greater than 6.0, while 5.1.2600.0
            ' does not.
            If New Version(CType(My.Computer.Info.OSVersion, String)) > New Version(6, 0) Then

                imgProof = Calritro.View.Common.mCommon.GetScannedImage()
                If IsNothing(imgProof) Then Exit Sub

                ' Only the preview is shrunk. imgProof keeps the full-size scan for saving and
                ' full-size viewing.
                picProofPreview.Image = Image.FromStream(New System.IO.MemoryStream(BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
                sExtension = "JPG"


            Else
                oScanner.ImageAcquire()
                If IsNothing(oScanner.AcquiredImage_Compressed) Then Exit Sub

                imgProof = CType(oScanner.AcquiredImage_Compressed.Clone(), Image)
                picProofPreview.Image = Image.FromStream(New System.IO.MemoryStream(BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
                ' A format that is neither JPEG nor PNG leaves sExtension at whatever value it
                ' held before.
                If imgProof.RawFormat.Equals(Imaging.ImageFormat.Jpeg) Then
                    sExtension = "JPG"
                ElseIf imgProof.RawFormat.Equals(Imaging.ImageFormat.Png) Then
                    sExtension = "PNG"
                End If
            End If

            ' Zero marks the acquired image as a new document, so the save button inserts rather
            ' than updates.
            iProofID = 0
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True
            btnSaveToFolder.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new proof with its dealer link when iProofID is 0; otherwise it updates the loaded
    ''' proof in dsProofEditEntry.
    ''' </summary>
    Private Sub btnProofSaveAdd_Click(sender As Object, e As EventArgs) Handles btnProofSaveAdd.Click
        Dim drProofCustomer, drProof As DataRow
        Try
            ' Nothing is written unless ValidateProofEntry accepts the entry.
            If Not ValidateProofEntry() Then Exit Sub

            If iProofID = 0 Then
                drProof = dtProof.NewRow
                drProof("ProofTypeID") = CType(cmbProofType.SelectedValue, Integer)
                drProof("Name") = txtProofName.Text
                drProof("Description") = String.Empty
                ' PDF content is stored as its raw bytes. Image content is converted, and a
                ' missing image stores DBNull with a placeholder thumbnail.
                If bPDF = True Then
                    drProof("ProofDocument") = pdfData
                    drProof("bPDFfile") = True
                Else
                    If Not imgProof Is Nothing Then
                        drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), CType(sizeThumbnail.Width, Integer), CType(sizeThumbnail.Height, Integer), True, 75)
                    Else
                        drProof("ProofDocument") = DBNull.Value
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone(), Image), CType(sizeThumbnail.Width, Integer), CType(sizeThumbnail.Height, Integer), True, 75)
                    End If
                End If
                ' For a PDF the thumbnail comes from imgProof if one exists, otherwise from the
                ' noFile placeholder.
                If bPDF = True Then drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(If(imgProof, noFile).Clone(), Image), CType(sizeThumbnail.Width, Integer), CType(sizeThumbnail.Height, Integer), True, 75)
                ' Dates are written as text in day/abbreviated-month/four-digit-year form; the
                ' month name follows the current culture.
                drProof("CreatedDate") = Format(Date.Now, "dd/MMM/yyyy")
                drProof("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' Category 0 means none and is stored as DBNull. IIf evaluates both branches
                ' before choosing.
                drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                drProof("FileExtension") = sExtension.ToLower
                ' The expiry date is written only when its picker is ticked; otherwise the column
                ' keeps its default.
                If dtpProofValidTill.Checked Then drProof("ProofValidTill") = dtpProofValidTill.Value

                dtProof.Rows.Add(drProof)

                drProofCustomer = dtProofCustomer.NewRow
                ' The link row takes whatever ProofID the new proof row holds once it has been
                ' added to dtProof.
                drProofCustomer("ProofID") = drProof("ProofID")
                drProofCustomer("CustomerID") = miDealerID
                drProofCustomer("CreatedDate") = Format(Date.Now, "dd/MMM/yyyy")
                drProofCustomer("CreatedEmployeeID") = cSession.LogedInEmployeeID

                dtProofCustomer.Rows.Add(drProofCustomer)

                ' GetChanges sends only the pending rows. A positive return is taken as the saved
                ' proof's id, and zero or less as failure.
                iProofID = Common.oWS.ProofEntrySave(dtProof.DataSet.GetChanges, cSession.DealerCode)
                If iProofID > 0 Then
                    btnProofSaveAdd.Enabled = False
                    ' Clearing and accepting leaves both tables empty with no pending changes, so
                    ' a later save cannot resend these rows.
                    dtProof.Clear()
                    dtProof.AcceptChanges()
                    dtProofCustomer.Clear()
                    dtProofCustomer.AcceptChanges()
                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                    PopulateProofView()
                    dtpProofValidTill.Checked = False
                Else
                    mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                ' The update runs only when dsProofEditEntry holds a tblProof row; otherwise the
                ' click does nothing and shows no message.
                If Not IsNothing(dsProofEditEntry) Then
                    If Not IsNothing(dsProofEditEntry.Tables("tblProof")) Then
                        If dsProofEditEntry.Tables("tblProof").Rows.Count > 0 Then
                            drProof = dsProofEditEntry.Tables("tblProof").Rows(0)
                            drProof("ProofTypeID") = CType(cmbProofType.SelectedValue, Integer)
                            drProof("Name") = txtProofName.Text
                            drProof("Description") = String.Empty
                            If Not imgProof Is Nothing Then
                                drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                                drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), CType(sizeThumbnail.Width, Integer), CType(sizeThumbnail.Height, Integer), True, 75)
                            Else
                                drProof("ProofDocument") = DBNull.Value
                                drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(CType(noFile.Clone(), Image), CType(sizeThumbnail.Width, Integer), CType(sizeThumbnail.Height, Integer), True, 75)
                            End If
                            drProof("UpdatedDate") = Format(Date.Now, "dd/MMM/yyyy")
                            drProof("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                            ' On update the stored file extension is kept as it was.
                            drProof("FileExtension") = drProof("FileExtension")
                            If dtpProofValidTill.Checked Then drProof("ProofValidTill") = dtpProofValidTill.Value

                            ' Adds an empty copy of the link table when the edit set lacks it, so
                            ' the dataset has the same tables as an insert.
                            If IsNothing(dsProofEditEntry.Tables(dtProofCustomer.TableName)) Then dsProofEditEntry.Tables.Add(dtProofCustomer.Clone)
                            Dim iSavedID As Integer = Common.oWS.ProofEntrySave(dsProofEditEntry.GetChanges, cSession.DealerCode)
                            If iSavedID > 0 Then
                                iProofID = iSavedID
                                btnProofSaveAdd.Enabled = False
                                ' Dropping the edit set means a repeated click does nothing until
                                ' a proof is loaded again.
                                dsProofEditEntry = Nothing
                                mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                                PopulateProofView()
                                dtpProofValidTill.Checked = False
                            Else
                                mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnProofViewFullSize_Click(sender As Object, e As EventArgs) Handles btnProofViewFullSize.Click
        Dim frmImageViewer As frmImageViewer
        Try
            ' Nothing is shown unless imgProof is set, even when PDF bytes are present.
            If IsNothing(imgProof) Then Exit Sub
            'Image viewer
            If Not IsNothing(pdfData) Then
                Dim iLength As Long

                ' UBound gives the last index, so a 100-byte document yields 99.
                iLength = UBound(pdfData)

                ViewDocs(pdfData, iLength, sExtension)

            Else
                frmImageViewer = New frmImageViewer(CType(imgProof.Clone(), Image))
                frmImageViewer.CalritroOwner = Me
                frmImageViewer.StartPosition = FormStartPosition.CenterScreen
                frmImageViewer.ShowDialog()
                frmImageViewer.Dispose()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected proof and its dealer link, but refuses when the proof still has
    ''' connections.
    ''' </summary>
    Private Sub btnProofDelete_Click(sender As Object, e As EventArgs) Handles btnProofDelete.Click
        Dim iSelectedProofID As Integer
        Dim dsTransfer, ds As DataSet
        Dim drCustomerProof, drProof As DataRow
        Try
            If dgvProof.SelectedRows.Count = 0 Then Exit Sub

            If mCommon.MsgBox(String.Format(mCommon.GetResourceString("frmCustomer_ConfirmDocumentationDelete"), dgvProof.SelectedRows(0).Cells("Name").Value.ToString.ToUpper()), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                iSelectedProofID = dgvProof.SelectedRows(0).Cells("ProofID").Value
                ' Any row returned here counts as a blocking connection, and the delete is refused
                ' with a message.
                ds = Common.oWS.ProofConnectionList(0, iSelectedProofID, 0, cSession.DealerCode)
                If ds.Tables(0).Rows.Count > 0 Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmCustomer_DocumentationDeleteConstraint"), MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    dsTransfer = Common.oWS.ProofList(0, miDealerID, iSelectedProofID, 3, cSession.DealerCode)
                    ' Merging places the proof rows and the link rows in one DataSet so a single
                    ' save call removes both.
                    dsTransfer.Merge(Common.oWS.ProofCustomerList(0, iSelectedProofID, miDealerID, cSession.DealerCode))

                    'deleting rows
                    For Each drCustomerProof In dsTransfer.Tables(0).Rows
                        ' Delete only marks rows as deleted; they reach storage through GetChanges
                        ' in the save below.
                        drCustomerProof.Delete()
                    Next
                    For Each drProof In dsTransfer.Tables(1).Rows
                        drProof.Delete()
                    Next

                    ' Clears the edit area when it holds the proof being deleted, so that proof
                    ' cannot be saved again afterwards.
                    If iSelectedProofID = iProofID Then ClearProofEditArea()

                    ' The variable is reused to hold the save result; a positive value means
                    ' success.
                    iSelectedProofID = Common.oWS.ProofEntrySave(dsTransfer.GetChanges, cSession.DealerCode)

                    If iSelectedProofID > 0 Then
                        mCommon.MsgBox("Successfully deleted.", MsgBoxStyle.Information, "calritro connect")
                        PopulateProofView()
                    Else
                        mCommon.MsgBox("Unable to delete.", MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub tpDocumentation_Enter(sender As Object, e As EventArgs) Handles tpDocumentation.Enter
        Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSaveToFolder_Click(sender As Object, e As EventArgs) Handles btnSaveToFolder.Click
        Try

            Dim fs As FileStream
            Dim iLength As Long

            ' Document bytes take priority over an image. The image path runs only when pdfData is
            ' Nothing.
            If Not pdfData Is Nothing Then
                Dim dlgSaveImage As New SaveFileDialog
                dlgSaveImage.Title = "Save Image As..."
                dlgSaveImage.AddExtension = True

                Dim sType = sExtension

                ' With Option Compare Text, "pdf" matches "PDF". An extension not listed leaves
                ' the dialog's filter empty.
                Select Case sType
                    Case "DOC"
                        dlgSaveImage.Filter = "MS Word Files (*.doc)|*.doc"
                    Case "DOCX"
                        dlgSaveImage.Filter = "MS Word Files (*.docx)|*.docx"
                    Case "XLS"
                        dlgSaveImage.Filter = "MS Excel Files (*.xls)|*.xls"
                    Case "XLSX"
                        dlgSaveImage.Filter = "MS Excel Files (*.xlsx)|*.xlsx"
                    Case "PDF"
                        dlgSaveImage.Filter = "Adobe PDF Files (*.pdf)|*.pdf"
                End Select
                dlgSaveImage.FilterIndex = 0

                If dlgSaveImage.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' UBound plus one is the byte count, so a 100-byte array (UBound 99) writes all
                ' 100 bytes.
                iLength = UBound(pdfData) + 1

                ' FileMode.Create overwrites any existing file of that name.
                fs = New FileStream(dlgSaveImage.FileName, FileMode.Create, FileAccess.Write)

                fs.Write(pdfData, 0, iLength)
                fs.Close()
                fs = Nothing

            ElseIf Not imgProof Is Nothing Then
                'Save Image
                cImageScanner.ImageSave(CType(imgProof.Clone(), Image))
            Else
                mCommon.MsgBox("There’s no image to save", MsgBoxStyle.Critical, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses what to load or rebind from the tab being entered and from iPreTabIndex, which holds
    ''' the previously selected tab. This keeps edits made on one tab reflected on the next.
    ''' </summary>
    Private Sub tcCustomer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        Dim iCount As Integer
        Try


            ' The account message panel is hidden on every switch and shown again only for tab 9.
            plAccMsg.Visible = False

            'Select General details tab
            If tcCustomer.SelectedIndex = 0 Then
                If iPreTabIndex = 0 Then
                    'communications
                    SetValuesToCommunicationList()
                    SetValuesToAddressList()
                ElseIf iPreTabIndex = 4 Then
                    'other details
                    BindCommunication()
                    BindOtherDetails()
                ElseIf iPreTabIndex = 2 Then
                    'address
                    BindAddress()

                End If
                iPreTabIndex = 0
            ElseIf tcCustomer.SelectedIndex = 7 Then
                If iPreTabIndex = 0 Then
                    SetValuesToCommunicationList()
                ElseIf iPreTabIndex = 4 Then
                    BindCommunication()
                End If
                iPreTabIndex = 7
            ElseIf tcCustomer.SelectedIndex = 2 Then
                SetValuesToAddressList()
                Cursor = cSession.BusyMousePointer

                ' The address list is fetched and decompressed only once; later visits reuse the
                ' cached set. iCount receives a value from the call but is not read here.
                If mdsAddressOriginal Is Nothing Then
                    mdsAddressOriginal = mCommon.DecompressDataSet(Common.oWS.CustomerAddressListCompressed(miDealerID, cSession.DealerCode), iCount)
                End If
                ' Renaming the table to tblAddress lets Merge match it with the table in the
                ' working address set.
                mdsAddressOriginal.Tables(0).TableName = "tblAddress"
                ' This snapshot is taken before merging, so it holds the fetched state without
                ' unsaved edits.
                mdsAddressCopy = mdsAddressOriginal.Copy
                ' Unsaved address edits are merged over the fetched rows, and the merged set then
                ' becomes the working mdsAddress.
                mdsAddressOriginal.Merge(mdsAddress)
                mdsAddress = Nothing
                mdsAddress = mdsAddressOriginal

                BindAddress()
                If iPreTabIndex = 4 Then BindCommunication()

                Cursor = cSession.NormalMousePointer
                iPreTabIndex = 2
            ElseIf tcCustomer.SelectedIndex = 6 Then
                PopulateProofView()
            ElseIf tcCustomer.SelectedIndex = 9 Then
                plAccMsg.Visible = True
                lblMsg.Text = ""
                btnPrint.Enabled = False

                ' Either way the customer-currency option ends up checked. When both buttons share
                ' a group, passing through the base option first makes the customer option's
                ' checked state actually change even if it was already set.
                If rdoCurrecyBase.Checked = True Then
                    rdoCurrecyCustomer.Checked = True
                Else
                    rdoCurrecyBase.Checked = True
                    rdoCurrecyCustomer.Checked = True
                End If
            ElseIf tcCustomer.SelectedIndex = 11 Then
                ' Loads the CRM page by appending the dealer id to sCRMurl; for example, id 42
                ' appends "42".
                wbCrm.Navigate(sCRMurl & miDealerID.ToString)

            ElseIf tcCustomer.SelectedIndex = 8 Then
                ' Bold formatting of the notes is applied only on the first visit to tab 8.
                If bNoteLoaded = False Then
                    BoldText(txtComment.Text)
                    bNoteLoaded = True
                End If
            ElseIf tcCustomer.SelectedIndex = 4 Then

                SetValuesToCommunicationList()
                iPreTabIndex = 4

                Cursor = cSession.NormalMousePointer
            ElseIf tcCustomer.SelectedIndex = 3 Then
                ' Advanced-tab addresses load once per form, and never for a new dealer.
                If bAdvancedTabAddressesLoaded = False And bNewDealer = False Then
                    Cursor = cSession.BusyMousePointer

                    LoadDealerAddress()

                    bAdvancedTabAddressesLoaded = True
                    loadAddressedInAdvanceTab()
                    Cursor = cSession.NormalMousePointer
                End If
                If iPreTabIndex = 4 Then BindCommunication()
            End If
            ' Records the tab now showing, overriding any value set in the branches above, so the
            ' next switch knows where it came from.
            iPreTabIndex = tcCustomer.SelectedIndex
        Catch ex As Exception
            ' Restores the cursor, which may have been left busy by the address branches.
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnLogo_Click(sender As System.Object, e As System.EventArgs) Handles btnLogo.Click

        Dim fs As FileStream
        Try
            Dim openImages As OpenFileDialog = New OpenFileDialog()
            openImages.DefaultExt = "jpg"
            openImages.Filter = "Image Files (*.jpg;*.png)|*.jpg;*.png"
            If openImages.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                ' The stream stays open because Image.FromStream needs its source stream for as
                ' long as the image is used.
                fs = CType(openImages.OpenFile, FileStream)
                imgLogo = Image.FromStream(fs)
                ' The preview is a shrunk copy; imgLogo keeps the original picture.
                pbLogo.Image = Image.FromStream(New System.IO.MemoryStream(BelraTix.Images.ResizeImage(CType(imgLogo.Clone(), Image), sizeLogoViewMaxSize.Width, sizeLogoViewMaxSize.Height, True)))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnBank_Click(sender As Object, e As EventArgs) Handles btnBank.Click
        Dim result As Integer

        Try
            ' Every exit path, including errors, resets the cursor to the arrow.
            Me.Cursor = Cursors.WaitCursor
            If txtBankSortCode.Text.Trim = "" Then
                Me.Cursor = Cursors.Arrow
                mCommon.MsgBox("Please enter sort code.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If txtBankAccountNumber.Text.Trim = "" Then
                Me.Cursor = Cursors.Arrow
                mCommon.MsgBox("Please enter account number.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If IsValidBankInfo() = False Then
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If

            ' True means the details already counted as valid, so the user is asked before
            ' checking them again. False checks them without asking.
            If boolValidateBank = True Then
                result = mCommon.MsgBox("Initialy loaded bank Account details are valid. Do you want to re-validate?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect")
                If result = MsgBoxResult.Yes Then setBankDetails()
            ElseIf boolValidateBank = False Then
                setBankDetails()
            End If
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            ' After an error the flag is cleared, so the next click checks the bank details
            ' without asking first.
            boolValidateBank = False
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
