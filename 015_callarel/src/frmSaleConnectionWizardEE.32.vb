' Handlers in this part of the sale connection wizard form open the connection product search
' dialog for the phone and manage proof images. The proof handlers share form state:
' btnProofAcquire fills imgProof and sExtension, which btnProofViewFullSize then reads. Full-size
' viewing shows pdfData when it is set, otherwise imgProof. Each grid rebinding in the filter
' handler sits between GetSelectedProofIDs and SetSelectedProofIDs, so the checked proofs are
' captured and then restored. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

#Region "Imports"

Imports calritro.cardtransaction
Imports System.Management
Imports Guifreaks.NavigationBar
Imports Calritro.View.Presenter
Imports Calritro.PDFGenarator
Imports Calritro.View.Common

#End Region

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    Private Sub btnPhoneBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPhoneBrowse.Click

        Try


            Dim oCProdSearch As New frmConnectionProductSearch

            oCProdSearch.CalritroOwner = Me

            oCProdSearch.StartPosition = FormStartPosition.CenterParent
            ' The tariff product ID comes from the Product held in cmbTariffSearch.Tag. The form's
            ' service provider and network IDs are passed along with it.
            oCProdSearch.ConnectionProductSearch(IIf(cmbTariffSearch.Tag Is Nothing, 0, CType(cmbTariffSearch.Tag, Product).pProductID), False, Me.ServiceProviderID, Me.NetworkID)

            oCProdSearch.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked

            oCProdSearch.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            oCProdSearch.Dispose()

        Catch ex As Exception
            ' The abort flag is set and the failure is shown.
            gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

   
    Private Sub btnProofFilter_Click(sender As Object, e As EventArgs) Handles btnProofFilter.Click
        Try

            If dsProofHolder.Tables("tblProof") Is Nothing Then
                Exit Sub
            End If
            ' An empty name and category 0 mean no filter, so the grid goes back to the table's
            ' full default view.
            If txtProofNameFilter.Text.Trim = "" AndAlso cmbProofCategoryFilter.SelectedValue = 0 Then

                GetSelectedProofIDs()

                dgvProof.DataSource = dsProofHolder.Tables("tblProof").DefaultView

                SetSelectedProofIDs()

                ' The filter is cleared because the DefaultView is shared, so it may still hold a
                ' filter from an earlier search.
                DirectCast(dgvProof.DataSource, DataView).RowFilter = ""
            Else
                Dim dvDgv As New DataView

                ' dvDgv is the table's own DefaultView, not a separate view, so the filter set
                ' below changes that shared view.
                dvDgv = dsProofHolder.Tables("tblProof").DefaultView

                Dim sFilter As String

                If cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim <> "" Then

                    ' Single quotes are doubled so a name such as O'Neil becomes 'O''Neil' in the
                    ' expression. Typing "smi" gives Name Like '%smi%', which matches the text
                    ' anywhere in the name.
                    sFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%' and ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue

                ElseIf cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim = "" Then

                    sFilter = "ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                Else
                    ' This branch runs when the name is given but no positive category is
                    ' selected.
                    sFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%'"
                End If

                dvDgv.RowFilter = sFilter

                GetSelectedProofIDs()
                dgvProof.DataSource = dvDgv
                SetSelectedProofIDs()

            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

  

    Private Sub btnProofAcquire_Click(sender As Object, e As EventArgs) Handles btnProofAcquire.Click
        Try


            ' This compares versions as numbers, not as text. Above "6.0" the image comes
            ' from GetScannedImage and is always tagged JPG. Otherwise the cImageScanner path
            ' takes JPG or PNG from the acquired format.
            If New Version(My.Computer.Info.OSVersion).CompareTo(New Version(6, 0)) > 0 Then

                imgProof = GetScannedImage()

                If IsNothing(imgProof) Then Exit Sub

                ' The preview is a resized copy bounded by sizePreviewMaxSize. ResizeImage returns
                ' bytes that are read back through a MemoryStream.
                picProofPreview.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))

                sExtension = "JPG"
            Else

                oScanner.ImageAcquire()

                If IsNothing(oScanner.AcquiredImage_Compressed) Then Exit Sub

                imgProof = oScanner.AcquiredImage_Compressed.Clone()

                picProofPreview.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))

                ' If the format is neither JPEG nor PNG, sExtension keeps its previous value.
                If imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then
                    sExtension = "JPG"
                ElseIf imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then
                    sExtension = "PNG"
                End If

            End If


            iProofID = 0

            ' Save and full-size view become available only once an image has been acquired.
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True


        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnProofViewFullSize_Click(sender As Object, e As EventArgs) Handles btnProofViewFullSize.Click
        Try

            If IsNothing(imgProof) Then Exit Sub

            If Not IsNothing(pdfData) Then

                ' UBound returns the last index, not the count, so 1,000 bytes give a Length of
                ' 999.
                Dim Length As Long = UBound(pdfData)
                ViewDocs(pdfData, Length, sExtension)

            Else

                ' The viewer receives a clone, so imgProof itself is not handed to it.
                Dim oFrm As New frmImageViewer(imgProof.Clone)
                oFrm.CalritroOwner = Me

                oFrm.StartPosition = FormStartPosition.CenterScreen

                oFrm.ShowDialog()
                oFrm.Dispose()


            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnProofSaveAdd_Click(sender As Object, e As EventArgs) Handles btnProofSaveAdd.Click
        SaveOrAddProof(True)
    End Sub


End Class
