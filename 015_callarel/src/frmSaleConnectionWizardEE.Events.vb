Option Compare Text

' Handlers of frmSaleConnectionWizardEE's controls that no code of the first commit joins: the
' customer tab's view/edit/search buttons, the customer view's browser, the proof grids and the
' proof panel's browse and select buttons (the first six as the MVNO wizard handles them).
Partial Public Class frmSaleConnectionWizardEE

    Private Sub btnViewCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCustomer.Click
        pnlCustomerSearch.Visible = False
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = True
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = True
        btnViewCustomer.Enabled = False
        CreateHTML()
    End Sub

    Private Sub btnEditCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCustomer.Click
        UcCustomerPanel2.iNetworkIDm = iNetworkID
        pnlCustomerSearch.Visible = False
        UcCustomerPanel2.Visible = True
        pnlCustomerView.Visible = False
        pnlEditSearch.Visible = True
        btnEditCustomer.Enabled = False
        btnSearchCustomer.Enabled = True
        btnViewCustomer.Enabled = True
        UcCustomerPanel2.HideExistingCustomer = True
        UcCustomerPanel2.HideExistingMobile = True
        UcCustomerPanel2.HideCreditCard = True
        DisplayCustomerMandetoryFields()
    End Sub

    Private Sub btnSearchCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCustomer.Click
        pnlCustomerSearch.Visible = True
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = False
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = False
        btnViewCustomer.Enabled = True
        If iCustomerID <> Nothing Then
            UcCustomerSearch1.btnAdd.Enabled = False
        End If
    End Sub

    Private Sub wbCustomerVIew_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbCustomerVIew.DocumentCompleted


        Try


            ' Assigning DocumentText loads asynchronously, and this handler runs when the load
            ' ends. A document under 15 characters is treated as not holding the summary. The text
            ' cached by CreateHTML is then assigned again, which raises this event once more.
            If wbCustomerVIew.DocumentText.Length < 15 Then
                wbCustomerVIew.DocumentText = strBrowserText
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProofField_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvProofField.EditingControlShowing
        Try


            ' Option Compare Text makes this "=" ignore case, so "mm/YYYY" also counts as a
            ' month-year format. For any editing control other than CalendarEditingControl, the
            ' cast in the Else branch throws and the empty Catch swallows it. Only calendar
            ' editors are ever changed.
            If e.Control.GetType() = GetType(CalendarEditingControl) AndAlso DirectCast(e.Control, CalendarEditingControl).CustomFormat = "MM/yyyy" Then
                'show up/down buttons of datetimepicker controls
                DirectCast(e.Control, CalendarEditingControl).ShowUpDown = True
            Else
                'no up down buttons with other column types
                DirectCast(e.Control, CalendarEditingControl).ShowUpDown = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every rebinding re-sorts the proofs and flags expired ones again.
    ''' </summary>
    Private Sub dgvProof_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvProof.DataSourceChanged
        ColourProofGridByCheckingProofValidTillDate()

    End Sub

    ''' <summary>
    ''' A proof from a file instead of the scanner: the picture is previewed and saved with the
    ''' proof as btnProofAcquire's scan is.
    ''' </summary>
    Private Sub btnProofBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofBrowse.Click
        Try
            Using dlg As New OpenFileDialog
                dlg.Filter = "Images (*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                imgProof = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(dlg.FileName)))
            End Using
            picProofPreview.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
            sExtension = If(imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png), "PNG", "JPG")
            pdfData = Nothing
            iProofID = 0
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Ticks the proof chosen in the proof list for this connection.</summary>
    Private Sub btnProofSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofSelect.Click
        If dgvProof.CurrentRow Is Nothing OrElse Not dgvProof.Columns.Contains("Select") Then Exit Sub
        dgvProof.CurrentRow.Cells("Select").Value = True
        dgvProof.EndEdit()
    End Sub

    ''' <summary>A value the proof field's column cannot take is refused with a message instead of the grid's error box.</summary>
    Private Sub dgvProofField_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvProofField.DataError
        e.ThrowException = False
        e.Cancel = True
        MsgBox("Please enter a valid value for " & dgvProofField.Rows(e.RowIndex).Cells("ProofFieldName").Value & ".", MsgBoxStyle.Information, "calritro connect")
    End Sub

End Class
