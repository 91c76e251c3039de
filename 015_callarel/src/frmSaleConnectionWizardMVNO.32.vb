' Runs part of a connection sale wizard form. It loads stock item numbers and deal component
' prices into the form's controls, runs network or overnight credit checks, opens product searches
' for tariffs and phones, and lets the user pick one of several returned addresses. It also
' filters the list of proof types and scans and previews proof-of-ID images. Credit checks show a
' progress window on a separate thread, which runs while the shared gbAbortPregressThread flag is
' False and stops once the flag is set back to True. Form fields such as mboolWaitResponse,
' bIsLoadingConnection, imgProof, pdfData and sExtension carry state between handlers, so the
' proof viewer only works after an image has been acquired. Each handler catches its own errors
' and, except in the phone browse, shows them in a critical message box.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View
Imports Calritro.View.Customer
Imports Calritro.View.Commission
Imports Calritro.View.Utility
Imports Calritro.View.Presenter
Imports Calritro.View.StaffCommission
Imports Calritro.View.Sale.wsScanDoc
Imports System.Threading
Imports BelraTix
Imports System.IO

Imports System.Data.OleDb

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Variables"
    'Variables for Proof of ID

#End Region

#Region "Add tariff,phone,simcard details"
    ''' <summary>
    ''' Fetches the number rows for one stock item and copies them into the form, branching on
    ''' ProductTypeID. A negative TrackableItemID returns before any web service call. Any failure,
    ''' including a missing required row, is caught and shown as a message box.
    ''' </summary>
    Public Sub AddTrackableDetail(ByVal drTrackableItem As DataRow, ByVal ProductTypeID As Integer, Optional ByVal InitialAdding As Boolean = False)
        Dim dsTrackableNumbers As DataSet
        Dim aryTrackableNumbers() As DataRow
        Dim iProductID As Integer
        Dim iSimProductID As Integer
        Try
            If drTrackableItem("TrackableItemID") < 0 Then Exit Sub
            dsTrackableNumbers = oWS.TrackableNumberRows(drTrackableItem("TrackableItemID"), cSession.DealerCode)

            ' The phone-number boxes are filled only when bIsLoadingConnection is False, so values
            ' already loaded for an existing connection are not overwritten.
            If Not bIsLoadingConnection Then
                'Set IMEI Default
                aryTrackableNumbers = dsTrackableNumbers.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =3 ")
                ' Only the first row of format type 3 is used; when there are none, both phone
                ' boxes keep their current text.
                If Not aryTrackableNumbers Is Nothing AndAlso aryTrackableNumbers.Length > 0 Then
                    txtPhoneNo.Text = aryTrackableNumbers(0)("TrackableNo")
                    txtRePhoneNo.Text = aryTrackableNumbers(0)("TrackableNo")
                End If
            End If

            If ProductTypeID = 1 Then
                iProductID = drTrackableItem("ProductID")
                cmbPhoneSearch.SelectedValue = iProductID
                ' The tracked item list is replaced by a single-element array for this item, not
                ' appended to.
                Me.TrackableItemIDs() = New Integer() {CInt(drTrackableItem("TrackableItemID"))}

                ' A row of format type 1 is required here: if Select returns no rows, indexing (0)
                ' throws and the catch reports it. A format type 2 row is optional in this branch,
                ' and strSerialNo keeps its previous value when there is none.
                strIMEI = dsTrackableNumbers.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")(0)("TrackableNo")
                If dsTrackableNumbers.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ").Length > 0 Then
                    strSerialNo = dsTrackableNumbers.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0)("TrackableNo")
                End If

            ElseIf ProductTypeID = 5 Then
                ' For ProductTypeID 5 the whole DataRow is kept in cmbSIM.Tag for later use. A
                ' format type 2 row is required here, unlike in the branch above.
                iSimProductID = drTrackableItem("ProductID")
                cmbSIM.SelectedValue = iSimProductID
                cmbSIM.Tag = drTrackableItem

                strSerialNo = dsTrackableNumbers.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0)("TrackableNo")

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Display Details"
    ''' <summary>
    ''' Marks ProductID as chosen in whichever of three lists contains it and applies the deal price
    ''' to that item. The services and tariff-options lists are searched independently, so a product
    ''' present in both is checked in both. Each search stops at its first match. miDealItemID is
    ''' stored even when no list contains the product.
    ''' </summary>
    Public Sub DisplayConnectionComponentData(ByVal ProductID As Integer, ByVal Price As Decimal, ByVal DealItemID As Integer, Optional ByVal CashBack As Decimal = -1, Optional ByVal iDealProductID As Integer = -1)
        Dim jdsRestrictedDetail As Decimal
        Dim i As Integer
        Dim oProduct As Product
        Dim objItem As cListItems
        Dim iEBusinessProcessID As Integer
        Dim iSupplierID As Integer
        Dim ProductID_Restricted As Integer
        Try
            miDealItemID = DealItemID

            i = 0
            For Each objItem In Me.chkServices.Items
                If objItem.ID = ProductID Then
                    chkServices.SetItemChecked(i, True)

                    oProduct = DirectCast(CType(chkServices.Items(i), cListItems).ItemData, Product)
                    oProduct.pPrice = Price
                    ' CashBack defaults to -1, which means keep the product's existing cash-back.
                    ' For example, passing 0 sets cash-back to zero, while omitting the argument
                    ' leaves it unchanged.
                    If CashBack <> -1 Then oProduct.pCashBack = CashBack

                    ' The modified Product is assigned back to the item's ItemData, so later reads
                    ' of this list item return the new price.
                    CType(chkServices.Items.Item(i), cListItems).ItemData = oProduct
                    Exit For
                End If
                i = i + 1
            Next

            i = 0
            For Each objItem In Me.chkTariffOptions.Items
                If objItem.ID = ProductID Then
                    chkTariffOptions.SetItemChecked(i, True)

                    oProduct = DirectCast(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                    oProduct.pPrice = Price
                    If CashBack <> -1 Then oProduct.pCashBack = CashBack


                    CType(chkTariffOptions.Items.Item(i), cListItems).ItemData = oProduct
                    Exit For
                End If
                i = i + 1
            Next

            i = 0
            For Each objItem In Me.cmbInsurance.Items
                If objItem.ID = ProductID Then
                    ' miDealProductID is recorded for any matching insurance item. The price is
                    ' only overwritten when a positive deal product ID is supplied.
                    miDealProductID = iDealProductID
                    If iDealProductID > 0 Then
                        oProduct = DirectCast(CType(cmbInsurance.Items.Item(i), cListItems).ItemData, Product)
                        oProduct.pPrice = Price

                        CType(cmbInsurance.Items.Item(i), cListItems).ItemData = oProduct
                    End If
                    Me.cmbInsurance.SelectedIndex = i

                    ' Index 0 of the insurance combo is treated as no insurance, so no supplier
                    ' lookup or insurance data is built for it.
                    If cmbInsurance.SelectedIndex <> 0 Then
                        iEBusinessProcessID = CType(CType(cmbInsurance.Items.Item(i), cListItems).ItemData, Product).pEBusinessProcessID
                        ProductID_Restricted = CType(cmbInsurance.Items.Item(i), cListItems).ID
                        ' While an existing connection is being loaded, the supplier comes from
                        ' GetSupplier. Otherwise GetRestrictedSupplier is used, with the extra 0
                        ' argument. The resulting supplier ID feeds SetInsuranceData, together
                        ' with the product's e-business process.
                        If bIsLoadingConnection Then
                            iSupplierID = GetSupplier(ProductID_Restricted, jdsRestrictedDetail, 0D)
                        Else
                            iSupplierID = GetRestrictedSupplier(ProductID_Restricted, jdsRestrictedDetail, 0, 0D)
                        End If
                        oInsurance = SetInsuranceData(iEBusinessProcessID, ProductID_Restricted, iSupplierID)
                    End If
                    Exit For
                End If
                i = i + 1
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region


#Region "Clicks"

    ''' <summary>
    ''' Runs a credit check, with the path depending on the network and on mboolWaitResponse. For
    ''' network Three, a pending response is re-checked with CreditStatusCheck. Otherwise the
    ''' customer is validated and registered through RegisterWith3. Other networks only allow the
    ''' two overnight credit-check processes of the selected tariff. OK and Cancel are re-enabled
    ''' first, because the multiple-address handler disables them when the user cancels.
    ''' </summary>
    Private Sub btnCreditCheck_Click(sender As Object, e As EventArgs) Handles btnCreditCheck.Click

        Dim sPlan As Thread
        Dim sPlan1 As Thread
        Dim sPlan2 As Thread
        Try
            btnOK.Enabled = True
            btnCancel.Enabled = True
            If iNetworkID = gENUMNetwork.Three Then
                If mboolWaitResponse Then
                    ' The flag must be False before the progress thread starts, or the window
                    ' would close at once. Every path that starts a thread sets the flag back to
                    ' True when it finishes or fails.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Performing credit check..."
                    sPlan = New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    sPlan.Start()

                    If Not CreditStatusCheck(iNetworkID) Then
                        gbAbortPregressThread = True
                        Exit Sub
                    End If
                    gbAbortPregressThread = True
                Else
                    ' The three validations run in order, and any failure exits before the
                    ' progress window is started.
                    If IsRegisterwith3Network(0) Then
                        If ValidateAddintentionToPort = False Then Exit Sub
                        If Not ValidateAddtionsBeforeCreditChecks() Then Exit Sub
                        If Not UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, 0) Then Exit Sub
                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check and registering with the netwok..."
                        gbShowTPointLog = True
                        sPlan2 = New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        sPlan2.Start()

                        RegisterWith3(iNetworkID, False)
                        gbAbortPregressThread = True
                    Else
                        mCommon.MsgBox("Online credit check cannot be done with selected network.", vbInformation, "calritro connect")
                        Exit Sub
                    End If
                End If
            Else
                ' Only the two overnight credit-check processes qualify here. Any other tariff
                ' process gets the information message instead.
                If Me.intTariffEbusinessProcessID = gENUMEBusinessProcess.OvernightBasicCreditCheck Or Me.intTariffEbusinessProcessID = gENUMEBusinessProcess.OvernightJDCreditCheck Then
                    mboolWaitResponse = True
                    If Not UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, 0) Then Exit Sub
                    If Me.mboolWaitResponse Then
                        gbAbortPregressThread = False
                        gsProgressMessage = "Performing credit check..."
                        gbShowTPointLog = False
                        sPlan1 = New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        sPlan1.Start()

                        If Not CustomerCreditStatusCheck(iNetworkID) Then
                            gbAbortPregressThread = True
                            mboolWaitResponse = False
                            Exit Sub
                        End If
                    End If
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                Else
                    mCommon.MsgBox("Online credit check cannot be done with selected tariff.", vbInformation, "calritro connect")
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            ' An exception also clears the waiting state and stops the progress window, so neither
            ' is left behind after a failure.
            mboolWaitResponse = False
            gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Opens the product search for a tariff and applies the selected tariff when the dialog
    ''' returns OK. The connection type picks the product type to search and the SIM-only flag. For
    ''' example, UpgradeTariff searches Tariff products with SIM-only True, while MVNO searches
    ''' Network products. Any other connection type passes 0 for the product type.
    ''' </summary>
    Private Sub btnTariffBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTariffBrowse.Click
        Dim bIsOverrideRestriction As Boolean
        Dim blnIsSIMonly As Boolean
        Dim drProductDetails As DataRow
        Dim dRow As DataRow
        Dim drProductBrowseDetails() As DataRow
        Dim oProductSearch As frmConnectionProductSearch
        Dim iProductTypeID As Integer
        Dim iEBusinessProcessID As Integer
        Try
            oProductSearch = New frmConnectionProductSearch
            oProductSearch.CalritroOwner = Me
            oProductSearch.StartPosition = FormStartPosition.CenterParent

            oProductSearch.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            iProductTypeID = 0

            If Me.ConnectionType = gENUMConnectionType.NewConnection Then
                iProductTypeID = gENUMProductType.Tariff
                blnIsSIMonly = False

            ElseIf Me.ConnectionType = gENUMConnectionType.UpgradeTariff Then
                iProductTypeID = gENUMProductType.Tariff
                blnIsSIMonly = True

            ElseIf Me.ConnectionType = gENUMConnectionType.MVNO Then
                iProductTypeID = gENUMProductType.Network
                blnIsSIMonly = False

            ElseIf Me.ConnectionType = gENUMConnectionType.BROADBAND Then
                iProductTypeID = gENUMProductType.Broadband
                blnIsSIMonly = False

            Else
                iProductTypeID = 0
                blnIsSIMonly = False
            End If

            If Me.ConnectionType = gENUMConnectionType.MVNO Then
                ' For MVNO the search form's network box is preset to NetworkID before searching.
                ' The search call itself is the same in both branches. The phone's product ID is
                ' taken from cmbPhoneSearch.Tag, or 0 when no phone has been chosen.
                oProductSearch.cboNetwork.SelectedValue = NetworkID
                oProductSearch.ConnectionProductSearch(If(cmbPhoneSearch.Tag Is Nothing, 0, DirectCast(cmbPhoneSearch.Tag, Product).pProductID), True, ServiceProviderID, NetworkID, iProductTypeID, blnIsSIMonly)
            Else
                oProductSearch.ConnectionProductSearch(If(cmbPhoneSearch.Tag Is Nothing, 0, DirectCast(cmbPhoneSearch.Tag, Product).pProductID), True, ServiceProviderID, NetworkID, iProductTypeID, blnIsSIMonly)
            End If

            If oProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' After OK, the tariff is applied only if cmbTariffSearch.Tag holds a Product. Its
                ' ID selects the combo entry, and TariffSelect then runs for it.
                If cmbTariffSearch.Tag Is Nothing = False Then
                    cmbTariffSearch.SelectedValue = DirectCast(cmbTariffSearch.Tag, Product).pProductID
                    TariffSelect()
                End If
            End If
            oProductSearch.Dispose()
            ' The handset and tariff restriction controls are refreshed whether or not the dialog
            ' was confirmed.
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            If Not IsNothing(oProductSearch) Then oProductSearch.Dispose()
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick one of the addresses in lstMultipleAdd and copies it into the customer
    ''' panel. The address goes to the current or previous address, depending on
    ''' EnumMultipleAddressState. The credit check is then run again with the revised address.
    ''' Cancelling the prompt disables OK and Cancel until the next credit check re-enables them.
    ''' </summary>
    Private Sub btnMultipleAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultipleAddress.Click

        If MessageBox.Show("A new credit check will be initiated with the revised information. ", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = vbOK Then
            If EnumMultipleAddressState = MultipleAddressState.Current Then
                Dim frmMultiAddress As New Calritro.View.Customer.frmMultipleAddresses()
                frmMultiAddress.ListAddress = lstMultipleAdd
                frmMultiAddress.StartPosition = FormStartPosition.CenterParent
                frmMultiAddress.ShowDialog()
                Dim bAdd As Calritro.View.Common.wsNetworkIntegration.Address
                bAdd = frmMultiAddress.Address
                frmMultiAddress.Dispose()
                ' strAddressKey keeps the chosen key for later use. Under Option Compare Text, the
                ' key match in the loop below ignores case.
                strAddressKey = bAdd.AddressKey

                ' The panel is switched to its current-address mode before its address fields are
                ' overwritten.
                UcCustomerPanel2.CurrentClicked()

                For Each address As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                    If address.AddressKey = bAdd.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = address.PostCode
                            .AddressLine1 = address.AddressLine1
                            .HouseName = address.HouseName
                            .AddressLine2 = address.AddressLine2
                            .AddressLine3 = address.AddressLine3
                            .AddressLine4 = address.AddressLine4
                            .City = address.City
                            .State = address.State
                        End With
                    End If
                Next

                ' The credit check handler is called directly with no sender, so it runs the same
                ' path as a button click.
                btnCreditCheck_Click(Nothing, Nothing)
            ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then
                Dim frmMultiAddress As New Calritro.View.Customer.frmMultipleAddresses()
                frmMultiAddress.ListAddress = lstMultipleAdd
                frmMultiAddress.StartPosition = FormStartPosition.CenterParent
                frmMultiAddress.ShowDialog()
                Dim bAdd As Calritro.View.Common.wsNetworkIntegration.Address
                bAdd = frmMultiAddress.Address
                frmMultiAddress.Dispose()
                strAddressKey = bAdd.AddressKey

                ' The previous-address branch switches the panel with PreviousClicked and
                ' otherwise mirrors the current-address branch.
                UcCustomerPanel2.PreviousClicked()

                For Each address As Calritro.View.Common.wsNetworkIntegration.Address In lstMultipleAdd
                    If address.AddressKey = bAdd.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = address.PostCode
                            .HouseName = address.HouseName
                            .AddressLine1 = address.AddressLine1
                            .AddressLine2 = address.AddressLine2
                            .AddressLine3 = address.AddressLine3
                            .AddressLine4 = address.AddressLine4
                            .City = address.City
                            .State = address.State
                        End With
                    End If
                Next

                btnCreditCheck_Click(Nothing, Nothing)

            End If
        Else
            btnOK.Enabled = False
            btnCancel.Enabled = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the product search for phones, restricted by the selected tariff. With no tariff in
    ''' cmbTariffSearch.Tag, both the tariff product ID and the supplier ID passed are 0. Errors
    ''' here only stop the progress window and are not shown to the user.
    ''' </summary>
    Private Sub btnPhoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneBrowse.Click
        Dim bIsOverrideRestriction As Boolean
        Dim bIsSIMOnly As Boolean
        Dim drProductDetails As DataRow
        Dim dRow As DataRow
        Dim drProductBrowseDetails() As DataRow
        Dim oProductSearch As frmConnectionProductSearch
        Dim iCurrentTariffSupplierID As Integer

        Try

            oProductSearch = New frmConnectionProductSearch
            oProductSearch.CalritroOwner = Me
            oProductSearch.StartPosition = FormStartPosition.CenterParent

            iCurrentTariffSupplierID = 0
            If cmbTariffSearch.Tag Is Nothing = False Then iCurrentTariffSupplierID = GetDefaultSupplierID()

            oProductSearch.ConnectionProductSearch(If(cmbTariffSearch.Tag Is Nothing, 0, DirectCast(cmbTariffSearch.Tag, Product).pProductID), False, IIf(cmbTariffSearch.Tag Is Nothing, 0, iCurrentTariffSupplierID), NetworkID)
            oProductSearch.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            oProductSearch.ShowDialog()
            oProductSearch.Dispose()
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
        End Try

    End Sub

    ''' <summary>
    ''' Filters the proof grid by name, by category, or by both. An empty name with category 0 shows
    ''' every row. The filter is applied to the table's shared DefaultView, so the clearing branch
    ''' must reset its RowFilter to an empty string to remove a filter left by an earlier search.
    ''' </summary>
    Private Sub btnProofFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofFilter.Click
        Dim dvView As DataView
        Dim strRowFilter As String

        Try
            If dsProofHolder.Tables("tblProof") Is Nothing Then Exit Sub
            ' GetSelectedProofIDs runs before, and SetSelectedProofIDs after, each change of
            ' DataSource, so what they record on the old binding is reapplied to the new one.
            If txtProofNameFilter.Text.Trim = "" AndAlso cmbProofCategoryFilter.SelectedValue = 0 Then
                GetSelectedProofIDs()
                Me.dgvProof.DataSource = Me.dsProofHolder.Tables("tblProof").DefaultView
                SetSelectedProofIDs()
                CType(dgvProof.DataSource, DataView).RowFilter = ""
            Else
                dvView = New DataView
                dvView = dsProofHolder.Tables("tblProof").DefaultView

                If cmbProofCategoryFilter.SelectedValue > 0 AndAlso Not txtProofNameFilter.Text.Trim = "" Then
                    ' Single quotes are doubled so the text stays a valid expression. For example,
                    ' the name text o'b with category 3 gives: Name Like '%o''b%' and
                    ' ProofCategoryID=3.
                    strRowFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%' and ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                ElseIf cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim = "" Then
                    strRowFilter = "ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                Else
                    strRowFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%'"
                End If

                dvView.RowFilter = strRowFilter
                GetSelectedProofIDs()
                Me.dgvProof.DataSource = dvView
                SetSelectedProofIDs()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Acquires a proof image and shows a resized preview of it. On an OS version above 6.0, the
    ''' scan comes from GetScannedImage and is always tagged JPG. Older systems use oScanner, and
    ''' the extension follows the image's raw format. For example, version 6.1.7601 takes the first
    ''' path, and 5.1.2600 takes the second.
    ''' </summary>
    Private Sub btnProofAcquire_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofAcquire.Click
        Try
            ' Version comparison treats missing parts as -1, so an OS version such as 6.0.6002
            ' also compares greater than 6.0.
            If New Version(My.Computer.Info.OSVersion) > New Version(6, 0) Then

                imgProof = Calritro.View.Common.mCommon.GetScannedImage
                If IsNothing(imgProof) Then Exit Sub

                picProofPreview.Image = Image.FromStream(New MemoryStream(Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
                sExtension = "JPG"
            Else

                oScanner.ImageAcquire()
                If IsNothing(oScanner.AcquiredImage_Compressed) Then Exit Sub

                imgProof = oScanner.AcquiredImage_Compressed.Clone
                picProofPreview.Image = Image.FromStream(New MemoryStream(Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))

                ' An image that is neither JPEG nor PNG leaves sExtension with the value it had
                ' from the previous proof.
                If imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then
                    sExtension = "JPG"
                ElseIf imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then
                    sExtension = "PNG"

                End If

            End If

            ' Resetting iProofID and clearing pdfData marks the scan as a new image rather than a
            ' stored proof or PDF. The view handler then shows it as an image.
            iProofID = 0
            pdfData = Nothing
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Shows the current proof at full size. Stored PDF bytes go to ViewDocs, and otherwise a copy
    ''' of the image opens in a modal viewer that is disposed on close. Nothing happens when
    ''' imgProof is empty, even if pdfData is set.
    ''' </summary>
    Private Sub btnProofViewFullSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofViewFullSize.Click
        Dim frmImgViewer As frmImageViewer
        Dim lngLength As Long
        Try
            If IsNothing(imgProof) Then Exit Sub

            If Not IsNothing(pdfData) Then
                ' UBound returns the last index, not the count. For example, a 1000-byte array
                ' passes 999 to ViewDocs.
                lngLength = UBound(pdfData)
                ViewDocs(pdfData, lngLength, sExtension)
            Else
                frmImgViewer = New frmImageViewer(imgProof.Clone)
                frmImgViewer.CalritroOwner = Me
                frmImgViewer.StartPosition = FormStartPosition.CenterScreen
                frmImgViewer.ShowDialog()
                frmImgViewer.Dispose()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


#End Region

End Class
