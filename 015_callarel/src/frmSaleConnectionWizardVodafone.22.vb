' Runs part of a connection sale wizard form. It writes a saved deal's prices into the service,
' tariff-option and insurance controls, and runs the credit check. It opens the tariff and handset
' search dialogs, and lets the user choose from several matching addresses before re-running the
' credit check. It also filters, scans and previews proof documents. The handlers share form
' state: the credit-check flags and the gbAbortPregressThread flag that ends the progress-window
' thread, and imgProof, sExtension, iProofID and pdfData for proofs. A proof must be acquired
' before it can be viewed or saved. Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports Calritro.View.StaffCommission
Imports BelraTix
Imports BelraTix.Images

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase


    ''' <summary>
    ''' Looks for ProductID in three places, in turn: the services list, the tariff-options list and
    ''' the insurance combo. Each search stops at its first match, and the three are independent, so
    ''' an ID found in two lists is updated in both. A matched service or tariff option is checked
    ''' and takes Price, plus CashBack unless CashBack is left at its -1 default. Passing 0 does
    ''' overwrite, so CashBack 0 sets pCashBack to 0. Any exception is shown as a critical message
    ''' and not rethrown.
    ''' </summary>
    Public Sub DisplayConnectionComponentData(ByVal ProductID As Integer, ByVal Price As System.Decimal, ByVal DealItemID As Integer, Optional ByVal CashBack As Decimal = -1D, Optional ByVal iDealProductID As Integer = -1)
        Try

            'display service components of services of the selected tariff         
            miDealItemID = DealItemID

            'DISPLAY SERVICES
            Dim id As Integer = 0
            ' For Each gives no index, so id is counted by hand. It is only incremented after a
            ' non-matching item, so at a match it is that item's index for SetItemChecked and
            ' Items(id).
            For Each chklst As cListItems In chkServices.Items
                If chklst.ID = ProductID Then
                    chkServices.SetItemChecked(id, True)
                    Dim oSelProduct As Product = CType(CType(chkServices.Items(id), cListItems).ItemData, Product)
                    oSelProduct.pPrice = Price
                    If Not CashBack = -1 Then oSelProduct.pCashBack = CashBack
                    CType(chkServices.Items(id), cListItems).ItemData = oSelProduct
                    Exit For
                End If
                id += 1
            Next

            'DISPLAY TARIFF OPTIONS
            id = 0
            For Each chklst As cListItems In chkTariffOptions.Items
                If chklst.ID = ProductID Then
                    chkTariffOptions.SetItemChecked(id, True)
                    Dim oSelProduct As Product = CType(CType(chkTariffOptions.Items(id), cListItems).ItemData, Product)
                    oSelProduct.pPrice = Price
                    If Not CashBack = -1 Then oSelProduct.pCashBack = CashBack
                    CType(chkTariffOptions.Items(id), cListItems).ItemData = oSelProduct
                    Exit For
                End If
                id += 1
            Next

            'DISPLAY INSURANCE VALUES
            id = 0
            For Each it As cListItems In cmbInsurance.Items
                If it.ID = ProductID Then
                    Dim oSelProduct As Product

                    ' miDealProductID is stored on any insurance match, even the -1 default. The
                    ' insurance price is overwritten only for a positive deal product ID, so
                    ' otherwise the item keeps the price it already had.
                    miDealProductID = iDealProductID
                    If iDealProductID > 0 Then
                        oSelProduct = CType(CType(cmbInsurance.Items(id), cListItems).ItemData, Product)
                        oSelProduct.pPrice = Price
                        CType(cmbInsurance.Items(id), cListItems).ItemData = oSelProduct
                    End If


                    'End of manipulate item data
                    cmbInsurance.SelectedIndex = id
                    ' SelectedIndex has just been set to id, so this tests id <> 0. The item at
                    ' index 0 is treated as no insurance and gets no supplier or insurance data.
                    If Not cmbInsurance.SelectedIndex = 0 Then
                        'get the Insurance 
                        oSelProduct = CType(CType(cmbInsurance.Items(id), cListItems).ItemData, Product)
                        Dim iEbusinessProcessID As Integer = oSelProduct.pEBusinessProcessID
                        Dim iServiceID As Integer = CType(cmbInsurance.Items(id), cListItems).ID
                        Dim iSupplierID As Integer
                        Dim eCashBack As Decimal
                        ' The supplier for the insurance service comes from GetSupplier while a
                        ' saved connection is loading, and from GetRestrictedSupplier otherwise.
                        ' The result goes with the process and service IDs into SetInsuranceData,
                        ' and the return value is kept in oInsurance.
                        If bIsLoadingConnection Then
                            iSupplierID = GetSupplier(iServiceID, eCashBack, 0D)
                        Else
                            iSupplierID = GetRestrictedSupplier(iServiceID, eCashBack, 0, 0D)
                        End If
                        oInsurance = SetInsuranceData(iEbusinessProcessID, iServiceID, iSupplierID)
                    End If
                    Exit For

                End If
                id += 1
            Next

            Exit Sub

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Also called directly, with Nothing arguments, from btnMultipleAddress_Click after an address
    ''' change. OK and Cancel are enabled first, so they end up enabled even when the tariff does
    ''' not allow a check. Only tariffs whose process ID is 11 go on to validation and the online
    ''' check.
    ''' </summary>
    Private Sub btnCreditCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreditCheck.Click
        Try
            btnOK.Enabled = True
            btnCancel.Enabled = True
            If intTariffEbusinessProcessID = 11 Then

                ' The flag is set before validation and read again afterwards. Anything that
                ' clears it during validation skips the progress window and the credit check.
                mboolWaitResponse = True
                If UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, 0) Then
                    If mboolWaitResponse Then

                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check..."
                        mCommon.gbShowTPointLog = False
                        ' The progress window runs on its own thread until gbAbortPregressThread
                        ' becomes True. Once the thread has started, each exit sets that flag: the
                        ' failure return, the normal end and the Catch block.
                        Dim threadLoadingForms As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        threadLoadingForms.Start()


                        ' A failed status check returns early, but only after the abort flag and
                        ' the wait flag are reset.
                        If CustomerCreditStatusCheck(iNetworkID) = False Then
                            mCommon.gbAbortPregressThread = True
                            mboolWaitResponse = False
                            Return
                        End If
                    End If
                    mboolWaitResponse = False

                    mCommon.gbAbortPregressThread = True

                End If
            Else
                mCommon.MsgBox("Online credit check cannot be done with selected tariff.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

        Catch ex As Exception
            ' Exceptions are not shown to the user. Only the flags are reset, so the progress
            ' thread stops.
            mboolWaitResponse = False
            mCommon.gbAbortPregressThread = True
        End Try


    End Sub

    ''' <summary>
    ''' The tariff combo is reset to -1 before the search dialog opens. The connection type is
    ''' mapped to the numeric code the search expects: NEW_ and PREPAY give 1 (PREPAY is also marked
    ''' unregistered), UPGRADE gives 2, MIGRATE gives 3 and any other type gives 0.
    ''' </summary>
    Private Sub btnTariffBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTariffBrowse.Click
        Try
            Dim oDR As DataRow
            Dim oSelProductData As DataRow
            Dim oSelectedTariff As DataRow()
            Dim iProduct As Product

            Dim oProductSearch As frmConnectionProductSearch

            cmbTariffSearch.SelectedValue = -1

            oProductSearch = New frmConnectionProductSearch
            oProductSearch.SalestarOwner = Me
            oProductSearch.StartPosition = FormStartPosition.CenterParent
            oProductSearch.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            Dim iConnectionType As Integer = 0
            Dim bIsPrepayUnregistered As Boolean
            If tConnectionType = mCommon.ConnectionTypes.NEW_ Then
                iConnectionType = 1
                bIsPrepayUnregistered = False
            ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
                iConnectionType = 1
                bIsPrepayUnregistered = True
            ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                iConnectionType = 2
                bIsPrepayUnregistered = False
            ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                iConnectionType = 3
                bIsPrepayUnregistered = False
            Else
                iConnectionType = 0
                bIsPrepayUnregistered = False
            End If
            ' Upgrades search on iUpgradeNetworkID and preselect it in the dialog's network combo;
            ' other types search on iNetworkID. The network combo is locked in both cases.
            If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                oProductSearch.cboNetwork.SelectedValue = iUpgradeNetworkID

                ' Passes the selected device's product ID, or 0 when there is none. It passes the
                ' service provider only when editing an existing connection.
                oProductSearch.ConnectionProductSearch(IIf(txtSelectedDevice.Tag Is Nothing, 0, CType(txtSelectedDevice.Tag, Product).pProductID), True, IIf(bIsEditConnection, iServiceProviderID, 0), iUpgradeNetworkID, iConnectionType, bIsPrepayUnregistered)
                oProductSearch.cboNetwork.Enabled = False
            Else
                oProductSearch.ConnectionProductSearch(IIf(txtSelectedDevice.Tag Is Nothing, 0, CType(txtSelectedDevice.Tag, Product).pProductID), True, IIf(bIsEditConnection, iServiceProviderID, 0), iNetworkID, iConnectionType, bIsPrepayUnregistered)
                oProductSearch.cboNetwork.Enabled = False
            End If

            If oProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                oProductSearch.Dispose()

                ' For a SIM-only sale, a tariff left in the combo's Tag is cleared and the method
                ' returns. That path skips SetAutomateStyle and DissablePINButtons, which run
                ' after every other outcome, including Cancel.
                If Not cmbTariffSearch.Tag Is Nothing Then
                    If EnumHandsetOption = HandsetOption.SimOnly AndAlso cmbTariffSearch.Tag IsNot Nothing Then
                        cmbTariffSearch.Tag = Nothing
                        Exit Sub
                    Else
                        DisplayTrackableNumbers()
                    End If
                End If
            Else
                oProductSearch.Dispose()
            End If

            SetAutomateStyle()
            DissablePINButtons()
        Catch ex As Exception
            ' Errors here only set the progress abort flag and are not reported.
            mCommon.gbAbortPregressThread = True
        End Try

    End Sub

    ''' <summary>
    ''' Choosing Cancel in the confirmation disables OK and Cancel and changes nothing else.
    ''' Choosing OK lets the user pick an address for the current or the previous address slot. The
    ''' customer panel is filled from the matching entry in lstMultipleAdd, and the credit check
    ''' then runs again.
    ''' </summary>
    Private Sub btnMultipleAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultipleAddress.Click
        If MessageBox.Show("A new credit check will be initiated with the revised information. ", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
            If EnumMultipleAddressState = MultipleAddressState.Current Then
                Dim onewAddress As Calritro.View.Customer.frmMultipleAddresses
                onewAddress = New Calritro.View.Customer.frmMultipleAddresses()
                onewAddress.ListAddress = Me.lstMultipleAdd
                onewAddress.StartPosition = FormStartPosition.CenterParent
                onewAddress.ShowDialog()
                Dim oAddress As Calritro.View.Common.wsNetworkIntegration.Address = onewAddress.Address
                onewAddress.Dispose()
                strAddressKey = oAddress.AddressKey
                UcCustomerPanel2.CurrentClicked()
                ' Entries are matched by AddressKey. If several entries share a key, each is
                ' copied in turn and the last one's fields remain.
                For Each ox As Calritro.View.Common.wsNetworkIntegration.Address In Me.lstMultipleAdd
                    If ox.AddressKey = oAddress.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = ox.PostCode
                            .AddressLine1 = ox.AddressLine1
                            .HouseName = ox.HouseName
                            .AddressLine2 = ox.AddressLine2
                            .AddressLine3 = ox.AddressLine3
                            .AddressLine4 = ox.AddressLine4
                            .City = ox.City
                            .State = ox.State
                        End With
                    End If
                Next
                Me.btnCreditCheck_Click(Nothing, Nothing)
            ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then
                Dim onewAddress As Calritro.View.Customer.frmMultipleAddresses
                onewAddress = New Calritro.View.Customer.frmMultipleAddresses()
                onewAddress.ListAddress = Me.lstMultipleAdd
                onewAddress.StartPosition = FormStartPosition.CenterParent
                onewAddress.ShowDialog()
                Dim oAddress As Calritro.View.Common.wsNetworkIntegration.Address = onewAddress.Address
                onewAddress.Dispose()
                ' In the previous-address branch, strAddressKey comes from the list entry at index
                ' cmbMultipleAddress.SelectedValue, while the panel fields come from the dialog's
                ' choice.
                strAddressKey = lstMultipleAdd.Item(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString()
                UcCustomerPanel2.PreviousClicked()
                For Each ox As Calritro.View.Common.wsNetworkIntegration.Address In Me.lstMultipleAdd
                    If ox.AddressKey = oAddress.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = ox.PostCode
                            .HouseName = ox.HouseName
                            .AddressLine1 = ox.AddressLine1
                            .AddressLine2 = ox.AddressLine2
                            .AddressLine3 = ox.AddressLine3
                            .AddressLine4 = ox.AddressLine4
                            .City = ox.City
                            .State = ox.State
                        End With
                    End If
                Next
                Me.btnCreditCheck_Click(Nothing, Nothing)
            End If
        Else
            btnOK.Enabled = False
            btnCancel.Enabled = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Searches for handsets against the current tariff's product ID, or 0 when no tariff is
    ''' chosen. It passes False where the tariff browse passes True, and sends the service provider
    ''' only when a tariff is set.
    ''' </summary>
    Private Sub btnPhoneBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPhoneBrowse.Click
        Try

            Dim oDR As DataRow
            Dim oSelProductData As DataRow
            Dim oSelectedTariff As DataRow()
            Dim HTProduct As Product

            Dim oProductSearch As frmConnectionProductSearch

            cmbPhoneSearch.SelectedValue = -1

            oProductSearch = New frmConnectionProductSearch
            oProductSearch.SalestarOwner = Me
            oProductSearch.StartPosition = FormStartPosition.CenterParent
            oProductSearch.ConnectionProductSearch(IIf(cmbTariffSearch.Tag Is Nothing, 0, CType(cmbTariffSearch.Tag, Product).pProductID), False, IIf(cmbTariffSearch.Tag Is Nothing, 0, iServiceProviderID), iNetworkID)
            oProductSearch.cboNetwork.SelectedValue = iNetworkID
            oProductSearch.cboNetwork.Enabled = False
            oProductSearch.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            ' After a successful prepay registration, picking a handset other than the registered
            ' one sets mboolHandsetChange. Trackable numbers are shown after OK on every path. The
            ' flag is never set back to False here.
            If mboolPrePayRegisterSucess Then
                If oProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not mintRegisterdHandsetID = CType(txtSelectedDevice.Tag, Product).pProductID Then
                        DisplayTrackableNumbers()
                        mboolHandsetChange = True

                    Else
                        DisplayTrackableNumbers()
                    End If

                End If
            Else
                If oProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                    DisplayTrackableNumbers()
                End If
            End If

            oProductSearch.Dispose()

            SetAutomateStyle()
            DissablePINButtons()
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
        End Try

    End Sub


    ''' <summary>
    ''' Does nothing until the proof table exists. An empty name and category 0 show every row.
    ''' </summary>
    Private Sub btnProofFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofFilter.Click
        Try
            Dim oView As DataView
            Dim FilterExpression As String 'to fill with text in txtProofNameFilter


            If dsProofHolder.Tables("tblProof") Is Nothing Then
                Exit Sub
            End If

            If txtProofNameFilter.Text.Trim = "" AndAlso cmbProofCategoryFilter.SelectedValue = 0 Then
                dgvPreviousProofs.DataSource = dsProofHolder.Tables("tblProof").DefaultView

                ' The filtered branch sets RowFilter on the table's shared DefaultView, not on a
                ' separate view, so the filter has to be cleared here to show all rows again.
                CType(dgvPreviousProofs.DataSource, DataView).RowFilter = ""

            Else
                oView = New DataView
                oView = dsProofHolder.Tables("tblProof").DefaultView

                If cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim <> "" Then
                    ' Single quotes are doubled to escape them in the filter literal. For example,
                    ' name O'Neil with category 3 gives: Name Like '%O''Neil%' and
                    ' ProofCategoryID=3.
                    FilterExpression = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%' and ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                ElseIf cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim = "" Then
                    FilterExpression = "ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                Else
                    ' Reached when a name is typed and no positive category is selected, so only
                    ' the name filter applies.
                    FilterExpression = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%'"
                End If
                oView.RowFilter = FilterExpression
                dgvPreviousProofs.DataSource = oView
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnProofAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofAcquire.Click
        Try
            ' Version(6,0) has no build part, so any 6.0 version string that carries a build
            ' number already compares greater. Only versions below 6.0 use the oScanner path.
            If New Version(My.Computer.Info.OSVersion) > New Version(6, 0) Then

                imgProof = Calritro.View.Common.mCommon.GetScannedImage()
                If IsNothing(imgProof) Then Exit Sub


                ' Only the preview is a resized copy, bounded by sizePreviewMaxSize. imgProof
                ' keeps the full image for viewing and saving.
                picProofPreview.Image = Image.FromStream(New IO.MemoryStream((BelraTix.Images.ResizeImage(imgProof.Clone(), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True))))

                sExtension = "JPG"
            Else

                oScanner.ImageAcquire()
                If IsNothing(oScanner.AcquiredImage_Compressed) Then Exit Sub 'No Change


                imgProof = CType(oScanner.AcquiredImage_Compressed.Clone(), Image)

                'Set the preview image
                picProofPreview.Image = Image.FromStream(New IO.MemoryStream((BelraTix.Images.ResizeImage(imgProof.Clone(), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True))))

                'Set the Scanned Image Extension   
                If imgProof.RawFormat.Equals(Imaging.ImageFormat.Jpeg) Then
                    ' A scanned format other than JPEG or PNG leaves sExtension at its previous
                    ' value.
                    sExtension = "JPG"
                ElseIf imgProof.RawFormat.Equals(Imaging.ImageFormat.Png) Then
                    sExtension = "PNG"
                End If
            End If


            'Reset the proof id variable
            iProofID = 0

            ' Save and full view are enabled only after an image is acquired. The early exits on
            ' no image leave both buttons as they were.
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Needs imgProof even when pdfData is present. Stored document bytes, when present, take
    ''' priority over the image viewer.
    ''' </summary>
    Private Sub btnProofViewFullSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofViewFullSize.Click
        Try

            If IsNothing(imgProof) Then Exit Sub

            'Displaying the full image with zoom and print facility 

            If Not IsNothing(pdfData) Then
                ' UBound returns the last index, not the length. For example, a 1000-byte array
                ' passes 999 as the size.
                Dim iDocumentSize As Long = UBound(pdfData)

                'If proof is already saved as PDF then display it as pdf 
                mCommon.ViewDocs(pdfData, iDocumentSize, sExtension)
            Else
                Dim frmNewFullView As frmImageViewer
                ' The viewer is given a clone of imgProof. It is shown modally and disposed once
                ' it closes.
                frmNewFullView = New frmImageViewer(imgProof.Clone())
                frmNewFullView.SalestarOwner = Me
                frmNewFullView.StartPosition = FormStartPosition.CenterScreen
                frmNewFullView.ShowDialog()
                frmNewFullView.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
