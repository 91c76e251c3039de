' Drives a sales connection wizard form. It fills the wizard's controls from trackable stock items
' and deal components, runs online credit checks and network registration, opens tariff, phone and
' address pickers, and filters, scans and previews proof documents. Long operations show a
' progress window on a separate thread: the code clears mCommon.gbAbortPregressThread, sets
' gsProgressMessage, starts ShowProgressWindow, and sets the flag back to True to close it. The
' proof handlers share imgProof, pdfData and sExtension, so acquiring an image must come before
' viewing or saving it. With Option Compare Text, string comparisons such as address keys and
' empty-text checks ignore case.
Option Compare Text

Imports BelraTix
Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Customer

Imports calritro.cardtransaction
Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

    ''' <summary>
    ''' Chooses how btnMultipleAddress_Click applies the picked address: Current fills the customer
    ''' panel's current address and Previous its previous address. Any other value skips the dialog
    ''' entirely.
    ''' </summary>
    Private EnumMultipleAddressState As MultipleAddressState
    ''' <summary>
    ''' Candidate addresses shown in frmMultipleAddresses and then searched by AddressKey, so their
    ''' fields can be copied into the customer panel.
    ''' </summary>
    Private lstMultipleAdd As List(Of Address)
    ''' <summary>
    ''' AddressKey of the address last picked in the multiple-address dialog, for either the current
    ''' or the previous branch.
    ''' </summary>
    Private strAddressKey As String

    ''' <summary>
    ''' Raw document bytes. When set, the full-size view opens them with mCommon.ViewDocs instead of
    ''' the image viewer, but only if imgProof is also set.
    ''' </summary>
    Private pdfData() As Byte
    ''' <summary>
    ''' Type tag for the proof ("JPG" or "PNG") set on acquire and passed to ViewDocs.
    ''' </summary>
    Private sExtension As String

    ''' <summary>
    ''' Full-size acquired proof image. The preview box holds a separately resized copy, so this
    ''' stays at full resolution.
    ''' </summary>
    Private imgProof As Image

    ''' <summary>
    ''' Scanner used for acquiring proofs only on the older-OS path of btnProofAcquire_Click.
    ''' </summary>
    Private oScanner As cImageScanner

    ''' <summary>
    ''' Deal item ID recorded by DisplayConnectionComponentData on every call, whether or not a
    ''' product matched.
    ''' </summary>
    Private miDealItemID As Integer
    ''' <summary>
    ''' Updated only when DisplayConnectionComponentData finds the product in the insurance list;
    ''' otherwise it keeps its earlier value.
    ''' </summary>
    Private miDealProductID As Integer

    Friend WithEvents cmbMultipleAddress As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtProofNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents btnProofViewFullSize As System.Windows.Forms.Button
    Friend WithEvents btnProofSaveAdd As System.Windows.Forms.Button

    ''' <summary>
    ''' Fills the phone or SIM selection from a stock item and its trackable numbers fetched per
    ''' dealer. Product type 1 sets the handset combo, IMEI and serial; type 5 sets the SIM combo,
    ''' its Tag and serial; other types only affect the phone number boxes.
    ''' </summary>
    Public Sub AddTrackableDetail(ByVal drTrackableItem As DataRow, ByVal ProductTypeID As Integer, Optional ByVal InitialAdding As Boolean = False)
        Dim dsTrackable As DataSet
        Dim drTrackable As DataRow()

        Dim iID As Integer
        Try
            ' A negative TrackableItemID makes the method return before any service call or
            ' control change.
            If drTrackableItem("TrackableItemID") < 0 Then
                Exit Sub
            End If

            dsTrackable = oWS.TrackableNumberRows(drTrackableItem("TrackableItemID"), cSession.DealerCode)

            ' While a connection is being loaded the phone number boxes are left untouched.
            ' Otherwise the first row with format type 3 fills both the number and its
            ' confirmation box.
            If bIsLoadingConnection = False Then
                drTrackable = dsTrackable.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =3 ")
                If Not drTrackable Is Nothing AndAlso drTrackable.Length > 0 Then
                    txtPhoneNo.Text = drTrackable(0).Item("TrackableNo")
                    txtRePhoneNo.Text = drTrackable(0).Item("TrackableNo")
                End If
            End If

            'SET PRODUCT ID
            If ProductTypeID = 1 Then
                iID = CInt(drTrackableItem("ProductID"))
                cmbPhoneSearch.SelectedValue = iID
                ' Replaces any earlier trackable selection with a one-element array holding this
                ' item's ID.
                Me.TrackableItemIDs() = New Integer() {CInt(drTrackableItem("TrackableItemID"))}

                ' Indexing (0) raises an exception when no format type 1 row exists. The Catch
                ' then shows the message and the serial number is not read.
                strIMEI = dsTrackable.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")(0).Item("TrackableNo")

                ' The serial is optional for handsets: it is assigned only when a format type 2
                ' row exists, else strSerialNo keeps its previous value.
                If dsTrackable.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ").Length > 0 Then
                    strSerialNo = dsTrackable.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0).Item("TrackableNo")
                End If

            ElseIf ProductTypeID = 5 Then
                'SIM CARD ACCESSORY
                iID = CInt(drTrackableItem("ProductID"))
                cmbSIM.SelectedValue = iID
                cmbSIM.Tag = drTrackableItem
                ' Here the format type 2 row is indexed directly, so an item without one ends in
                ' the Catch's message box with cmbSIM already set.
                strSerialNo = dsTrackable.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")(0).Item("TrackableNo")
            End If

        Catch ex As Exception
            ' Errors are reported to the user and swallowed, so callers continue as if the call
            ' completed.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for ProductID in three lists in turn (services checklist, tariff options checklist,
    ''' insurance combo) and applies the deal's price to the first match in each. For example,
    ''' CashBack left at its default of -1 keeps the product's existing pCashBack, while 0
    ''' overwrites it with zero.
    ''' </summary>
    Public Sub DisplayConnectionComponentData(ByVal ProductID As Integer, ByVal Price As Decimal, ByVal DealItemID As Integer, Optional ByVal CashBack As Decimal = -1, Optional ByVal iDealProductID As Integer = -1)
        Dim iCount As Integer
        Dim oProductT As Product
        Dim iNewSupplierID As Integer
        Dim iSupplierProductId As Decimal
        Dim i3productID As Integer
        Dim iEBusinessProcessID As Integer
        Try

            miDealItemID = DealItemID

            iCount = 0

            ' For Each gives no index, so iCount tracks the position for SetItemChecked and
            ' Items(); it must be reset to 0 before each list.
            For Each oItem As cListItems In chkServices.Items
                If oItem.ID = ProductID Then
                    chkServices.SetItemChecked(iCount, True)

                    oProductT = CType(CType(chkServices.Items(iCount), cListItems).ItemData, Product)

                    oProductT.pPrice = Price
                    If Not CashBack = -1 Then
                        oProductT.pCashBack = CashBack
                    End If

                    CType(chkServices.Items(iCount), cListItems).ItemData = oProductT

                    Exit For
                End If
                iCount = iCount + 1
            Next

            iCount = 0
            For Each oItem As cListItems In chkTariffOptions.Items
                If oItem.ID = ProductID Then
                    chkTariffOptions.SetItemChecked(iCount, True)

                    oProductT = CType(CType(chkTariffOptions.Items(iCount), cListItems).ItemData, Product)

                    oProductT.pPrice = Price
                    If Not CashBack = -1 Then
                        oProductT.pCashBack = CashBack
                    End If

                    CType(chkTariffOptions.Items(iCount), cListItems).ItemData = oProductT

                    Exit For
                End If
                iCount = iCount + 1
            Next

            ' Unlike the checklists, a matching insurance item is selected in the combo rather
            ' than checked.
            iCount = 0
            For Each oItem As cListItems In cmbInsurance.Items
                If oItem.ID = ProductID Then


                    miDealProductID = iDealProductID

                    ' The listed insurance price is overridden only for a real deal product ID;
                    ' the default -1 keeps the catalogue price.
                    If iDealProductID > 0 Then
                        oProductT = CType(CType(cmbInsurance.Items(iCount), cListItems).ItemData, Product)

                        oProductT.pPrice = Price

                        CType(cmbInsurance.Items(iCount), cListItems).ItemData = oProductT
                    End If
                    cmbInsurance.SelectedIndex = iCount

                    ' Index 0 is treated as "no insurance", so supplier lookup and oInsurance are
                    ' skipped for it.
                    If Not cmbInsurance.SelectedIndex = 0 Then
                        oProductT = CType(CType(cmbInsurance.Items(iCount), cListItems).ItemData, Product)

                        iEBusinessProcessID = oProductT.pEBusinessProcessID

                        i3productID = CType(cmbInsurance.Items(iCount), cListItems).ID
                        ' When loading a saved connection the plain supplier lookup is used; for a
                        ' new sale the restricted lookup is used.
                        If bIsLoadingConnection = True Then
                            iNewSupplierID = GetSupplier(i3productID, iSupplierProductId, 0)
                        Else
                            iNewSupplierID = GetRestrictedSupplier(i3productID, iSupplierProductId, 0, 0)
                        End If

                        ' Rebuilds oInsurance from the product's e-business process, the product
                        ' ID and the supplier just resolved.
                        oInsurance = SetInsuranceData(iEBusinessProcessID, i3productID, iNewSupplierID)

                    End If


                    Exit For
                End If
                iCount = iCount + 1
            Next


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the online credit check for the selected network. Network 3 either polls a pending
    ''' response (mboolWaitResponse set) or validates and registers with the network. Other networks
    ''' require tariff process 11 or 13 and run a customer credit status check.
    ''' </summary>
    Private Sub btnCreditCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' OK and Cancel are re-enabled first; declining the multiple-address prompt is what
            ' disables them.
            btnOK.Enabled = True
            btnCancel.Enabled = True

            If iNetworkID = 3 Then
                ' A pending response only needs a status check. The validation and registration
                ' path below runs only when nothing is awaited.
                If mboolWaitResponse Then
                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Performing credit check..."
                    Dim myThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    myThread1.Start()
                    If CreditStatusCheck(iNetworkID) = False Then
                        mCommon.gbAbortPregressThread = True
                        Return
                    End If

                    mCommon.gbAbortPregressThread = True
                Else
                    If IsRegisterwith3Network(0) = True Then

                        ' Validations run in order: port intention, additions, then customer
                        ' panel. Each failure exits before any progress thread is started, so no
                        ' window is left open.
                        If Not ValidateAddintentionToPort() Then
                            Exit Sub
                        End If

                        If Not ValidateAddtionsBeforeCreditChecks() Then
                            Exit Sub
                        End If


                        If Not UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, 0) Then
                            Exit Sub
                        End If

                        mCommon.gbAbortPregressThread = False
                        mCommon.gsProgressMessage = "Performing credit check and registering with the netwok..."
                        mCommon.gbShowTPointLog = True
                        Dim myThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                        myThread1.Start()
                        ' The progress window is closed after RegisterWith3 returns, whatever it
                        ' did; its outcome is not checked here.
                        RegisterWith3(iNetworkID, False)
                        mCommon.gbAbortPregressThread = True
                    Else
                        mCommon.MsgBox("Online credit check cannot be done with selected network.", MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            Else
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    'For credit check codes
                    mboolWaitResponse = True
                    If UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, 0) Then
                        If mboolWaitResponse Then
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Performing credit check..."
                            mCommon.gbShowTPointLog = False
                            Dim myThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            myThread1.Start()

                            ' On a failed status check, both the wait flag and the progress window
                            ' are reset before returning, matching the normal path.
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
                    mCommon.MsgBox("Online credit check cannot be done with selected tariff.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' The error is shown; the wait flag is cleared so the next click starts over instead
            ' of polling.
            mboolWaitResponse = False
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Opens the product search dialog to pick a tariff, passing a product type derived from
    ''' ConnectionType. For example: 1 gives type 1 without detail, 2 gives type 1 with detail, 3
    ''' gives type 2, 4 gives type 3, and anything else gives 0.
    ''' </summary>
    Private Sub btnTariffBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim frm As New frmConnectionProductSearch

            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent

            frm.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            Dim iTariffProductType As Integer
            Dim bProductTypeDetail As Boolean

            iTariffProductType = 0
            If ConnectionType = 1 Then
                iTariffProductType = 1
                bProductTypeDetail = False
            ElseIf ConnectionType = 2 Then
                iTariffProductType = 1
                bProductTypeDetail = True
            ElseIf ConnectionType = 3 Then
                iTariffProductType = 2
                bProductTypeDetail = False
            ElseIf ConnectionType = 4 Then
                iTariffProductType = 3
                bProductTypeDetail = False
            Else
                iTariffProductType = 0
                bProductTypeDetail = False
            End If

            Dim iPhoneProductID As Integer = 0
            ' The phone combo's Tag may hold either a Product or a DataRow, depending on how the
            ' handset was chosen. Any other content leaves the handset ID at 0.
            If TypeOf cmbPhoneSearch.Tag Is Product Then
                iPhoneProductID = CType(cmbPhoneSearch.Tag, Product).pProductID
            ElseIf TypeOf cmbPhoneSearch.Tag Is DataRow Then
                iPhoneProductID = CInt(CType(cmbPhoneSearch.Tag, DataRow)("ProductID"))
            End If

            ' For connection type 3 the dialog's network combo is preselected; the search call
            ' itself is the same in both branches.
            If Me.ConnectionType = 3 Then
                frm.cboNetwork.SelectedValue = Me.NetworkID

                frm.ConnectionProductSearch(iPhoneProductID, True, ServiceProviderID, NetworkID, iTariffProductType, bProductTypeDetail)
            Else
                frm.ConnectionProductSearch(iPhoneProductID, True, ServiceProviderID, NetworkID, iTariffProductType, bProductTypeDetail)
            End If


            ' The chosen tariff is read from cmbTariffSearch.Tag after OK, not from the dialog,
            ' and TariffSelect applies it.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not cmbTariffSearch.Tag Is Nothing Then
                    cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID
                    TariffSelect()
                End If
            End If

            frm.Dispose()


            ' Restriction controls are refreshed whether the dialog returned OK or was cancelled,
            ' but not after an exception.
            EnableDisableHandsetTariffRestriction()

        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' After the user confirms, shows the candidate addresses, copies the picked one into the
    ''' customer panel's current or previous address, and reruns the credit check. Declining
    ''' disables OK and Cancel until the next credit check re-enables them.
    ''' </summary>
    Private Sub btnMultipleAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If MessageBox.Show("A new credit check will be initiated with the revised information. ", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
            If EnumMultipleAddressState = MultipleAddressState.Current Then
                Dim oFrm As New frmMultipleAddresses
                Dim oNewAdd As Address

                oFrm.ListAddress = lstMultipleAdd


                oFrm.StartPosition = FormStartPosition.CenterParent
                oFrm.ShowDialog()

                oNewAdd = oFrm.Address

                oFrm.Dispose()

                strAddressKey = oNewAdd.AddressKey
                UcCustomerPanel2.CurrentClicked()

                ' Every entry whose key matches is copied in list order, so with duplicate keys
                ' the last match's fields remain in the panel.
                For Each Add As Address In lstMultipleAdd
                    If Add.AddressKey = oNewAdd.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = Add.PostCode
                            .AddressLine1 = Add.AddressLine1
                            .HouseName = Add.HouseName
                            .AddressLine2 = Add.AddressLine2
                            .AddressLine3 = Add.AddressLine3
                            .AddressLine4 = Add.AddressLine4
                            .City = Add.City
                            .State = Add.State
                        End With
                    End If
                Next
                ' The handler is called directly with Nothing arguments, which it does not read,
                ' so the revised address is checked at once.
                btnCreditCheck_Click(Nothing, Nothing)
            ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then
                Dim oFrm As New frmMultipleAddresses
                Dim oNewAdd As Address

                oFrm.ListAddress = lstMultipleAdd


                oFrm.StartPosition = FormStartPosition.CenterParent
                oFrm.ShowDialog()

                oNewAdd = oFrm.Address

                oFrm.Dispose()

                ' For a previous address the key also comes from the address picked in the dialog.
                strAddressKey = oNewAdd.AddressKey
                ' Differs from the current-address branch only by switching the panel with
                ' PreviousClicked before the fields are written.
                UcCustomerPanel2.PreviousClicked()

                For Each Add As Address In lstMultipleAdd
                    If Add.AddressKey = oNewAdd.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = Add.PostCode
                            .HouseName = Add.HouseName
                            .AddressLine1 = Add.AddressLine1
                            .AddressLine2 = Add.AddressLine2
                            .AddressLine3 = Add.AddressLine3
                            .AddressLine4 = Add.AddressLine4
                            .City = Add.City
                            .State = Add.State
                        End With
                    End If
                Next

                btnCreditCheck_Click(Nothing, Nothing)
            End If
        Else
            btnOK.Enabled = False
            btnCancel.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the product search dialog for a handset, limited by the fulfilment site. When a tariff
    ''' is chosen, its product ID and the default supplier are passed; without one, both are 0.
    ''' </summary>
    Private Sub btnPhoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim frm As New frmConnectionProductSearch
            frm.iFullFillmentSiteID = iFullFillmentSiteID
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent

            Dim iDefSuppID As Integer = 0
            Dim iTariffProductID As Integer = 0
            If Not cmbTariffSearch.Tag Is Nothing Then
                iDefSuppID = GetDefaultSupplierID()
                iTariffProductID = CType(cmbTariffSearch.Tag, Product).pProductID
            End If

            ' IIf evaluates both branches, but iDefSuppID is still 0 when no tariff is chosen, so
            ' either branch yields 0.
            frm.ConnectionProductSearch(iTariffProductID, False, IIf(cmbTariffSearch.Tag Is Nothing, 0, iDefSuppID), NetworkID)
            frm.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked
            frm.ShowDialog()

            frm.Dispose()

            EnableDisableHandsetTariffRestriction()

        Catch ex As Exception
            ' Failures here only stop the progress flag; no message is shown.
            mCommon.gbAbortPregressThread = True
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the proof grid to rows filtered by name text and category. The checked proof IDs are
    ''' saved before rebinding and restored after, so a filter change keeps the user's selections.
    ''' </summary>
    Private Sub btnProofFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dv As DataView
        Dim strFilter As String
        Try
            'CHECK IF dsProofHolder.Tables("tblProof") contains values
            If dsProofHolder.Tables("tblProof") Is Nothing Then
                'NO PROOF FOUND
                Exit Sub
            End If

            ' A category of 0 with blank name text means "no filter".
            If txtProofNameFilter.Text.Trim = "" AndAlso cmbProofCategoryFilter.SelectedValue = 0 Then

                'SAVE PREVIOUSLY SELECTED ROWS IDS
                GetSelectedProofIDs()

                dgvProof.DataSource = dsProofHolder.Tables("tblProof").DefaultView
                'ASSIGN SAVED ROW IDS TO DATAGRID
                SetSelectedProofIDs()

                ' Both branches bind the table's shared DefaultView, so an earlier filter stays on
                ' it until it is cleared here.
                CType(dgvProof.DataSource, DataView).RowFilter = ""
            Else
                ' The new DataView is replaced at once by DefaultView, so the filter below is set
                ' on the same shared view.
                dv = New DataView
                dv = dsProofHolder.Tables("tblProof").DefaultView

                If cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim <> "" Then
                    ' Single quotes are doubled for the DataView expression literal. For example,
                    ' O'Neil becomes Name Like '%O''Neil%' and ProofCategoryID=4 when category 4
                    ' is selected.
                    strFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%' and ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                ElseIf cmbProofCategoryFilter.SelectedValue > 0 AndAlso txtProofNameFilter.Text.Trim = "" Then
                    strFilter = "ProofCategoryID=" & cmbProofCategoryFilter.SelectedValue
                Else
                    ' Reached when name text is present without a positive category: a substring
                    ' match on Name only.
                    strFilter = "Name Like '%" & txtProofNameFilter.Text.Replace("'", "''") & "%'"
                End If

                dv.RowFilter = strFilter

                'SAVE PREVIOUSLY SELECTED ROWS IDS
                GetSelectedProofIDs()

                dgvProof.DataSource = dv
                'ASSIGN SAVED ROW IDS TO DATAGRID
                SetSelectedProofIDs()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Gets a proof image from a scanner. OS versions above 6.0, such as 6.1, use
    ''' mCommon.GetScannedImage; others use oScanner. The preview is built from a resized clone, so
    ''' imgProof keeps the full image.
    ''' </summary>
    Private Sub btnProofAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If New Version(My.Computer.Info.OSVersion) > New Version(6, 0) Then
                imgProof = Calritro.View.Common.mCommon.GetScannedImage
                If IsNothing(imgProof) Then Exit Sub
                ' ResizeImage's result is read through a MemoryStream, so it yields encoded bytes
                ' that are loaded back as a new Image for the preview.
                picProofPreview.Image = Image.FromStream(New IO.MemoryStream(Images.ResizeImage(CType(imgProof.Clone, Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
                ' This path always records JPG, whatever format the scan returned.
                sExtension = "JPG"
            Else
                oScanner.ImageAcquire()

                If IsNothing(oScanner.AcquiredImage_Compressed) Then Exit Sub

                imgProof = CType(oScanner.AcquiredImage_Compressed.Clone, Image)

                picProofPreview.Image = Image.FromStream(New IO.MemoryStream(Images.ResizeImage(CType(imgProof.Clone, Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))


                ' Only JPEG and PNG update sExtension; any other raw format leaves the previous
                ' value in place.
                If imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then
                    sExtension = "JPG"
                ElseIf imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then
                    sExtension = "PNG"
                End If
            End If

            ' Cleared to 0 for the newly acquired image before saving and full-size viewing are
            ' enabled.
            iProofID = 0

            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnProofViewFullSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Nothing is shown without an acquired image, even when pdfData holds a document.
            If IsNothing(imgProof) Then Exit Sub

            If Not IsNothing(pdfData) Then
                ' UBound returns the last index, not the length. For example, a 1000-byte array
                ' passes 999 to ViewDocs.
                Dim currentBytes As Long = UBound(pdfData)
                mCommon.ViewDocs(pdfData, currentBytes, sExtension)
            Else
                ' The viewer receives a clone, so disposing the viewer does not affect imgProof.
                Dim frm As New frmImageViewer(CType(imgProof.Clone, Image))

                frm.CalritroOwner = Me

                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()

                frm.Dispose()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
