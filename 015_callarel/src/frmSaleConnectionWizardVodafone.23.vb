' Holds the event handlers of a multi-tab connection wizard form, with Option Compare Text making
' string comparisons in this file case-insensitive. The proof page handler builds proof,
' customer-link and field-value rows in DataTables and sends their changes to oWS.ProofEntrySave.
' iProofID chooses between adding a new proof (0) and editing the loaded dsProofEditEntry
' (nonzero). OK runs a fixed chain of customer, connection, deposit, insurance, credit and port-in
' checks, then gathers the connection data, hands it to the owning sale form and closes. btnOK.Tag
' is True while OK is being processed. Cancel, the two scan buttons and Load each delegate to
' other methods.
Option Compare Text

Imports Salestar.PDFGenarator
Imports calritro.cardtransaction
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports Guifreaks.NavigationBar.UI
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.WebControls
Imports Calritro.View.UserControls.NavBar
Imports Calritro.View.Common
Imports Calritro.View.Common.WSTPoint
Imports System.Threading

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "EventHandlers"

#Region "Proof Page"
    ''' <summary>
    ''' iProofID picks the path: 0 adds new rows to dtProof, dtProofCustomer and dtProofFieldValue,
    ''' while nonzero updates the first tblProof row of dsProofEditEntry. ProofEntrySave returns an
    ''' id, and only a value above 0 counts as success. After a success the inputs are reset and
    ''' iProofID returns to 0, so the next click adds a new proof.
    ''' </summary>
    Private Sub btnProofSaveAdd_Click(sender As Object, e As EventArgs) Handles btnProofSaveAdd.Click

        Try
            ' When validation fails the handler returns before any table is touched.
            If Not ValidateProofEntry() Then Exit Sub
            If iProofID = 0 Then 'New

                'Proof
                Dim drProof As DataRow = dtProof.NewRow
                drProof("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                drProof("Name") = txtProofName.Text
                drProof("Description") = txtProofDescription.Text
                ' For a PDF the raw pdfData bytes are stored and the thumbnail is made from
                ' imgProof, or from the noFile placeholder when there is no image. A clone is
                ' passed to ResizeImage, so the image object held in imgProof is not itself handed
                ' over.
                If bPDF Then
                    drProof("ProofDocument") = pdfData
                    drProof("bPDFfile") = True
                    If Not imgProof Is Nothing Then
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                Else
                    ' Without an image, ProofDocument is DBNull and the placeholder still supplies
                    ' a thumbnail, so every new proof row gets a thumbnail.
                    If Not imgProof Is Nothing Then
                        drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    Else
                        drProof("ProofDocument") = DBNull.Value
                        drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                    End If
                    drProof("bPDFfile") = False
                End If
                drProof("CreatedDate") = Date.Now
                drProof("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' A selected category value of 0 means no category and is stored as DBNull.
                drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                ' The extension is stored in lower case, for example "PNG" becomes "png".
                drProof("FileExtension") = sExtension.ToLower
                drProof("bCustomerProof") = 1
                dtProof.Rows.Add(drProof)
                'End Proof

                'ProofCustomer
                Dim drProofCustomer As DataRow = dtProofCustomer.NewRow
                ' ProofID is read from the proof row after Rows.Add, so the link row and the
                ' field-value rows carry the same value the added proof row holds.
                drProofCustomer("ProofID") = drProof.Item("ProofID")
                drProofCustomer("CustomerID") = iCustomerID
                drProofCustomer("CreatedDate") = Date.Now
                drProofCustomer("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtProofCustomer.Rows.Add(drProofCustomer)
                'End ProofCustomer

                'ProofFieldValue
                Dim drProofFieldValue As DataRow
                ' dtProofFieldValue is pointed at the table inside dsProofFieldValue on each save,
                ' so the new value rows land in that dataset's table.
                dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

                ' Each grid row gives one value row: cell 3 holds the field id, cell 1 the entered
                ' value and cell 2 the data type code. An empty cell becomes Nothing.
                For Each grdr As DataGridViewRow In dgvProofField.Rows

                    drProofFieldValue = dtProofFieldValue.NewRow
                    drProofFieldValue("ProofID") = drProof.Item("ProofID")
                    drProofFieldValue("ProofFieldID") = IIf(IsNullOrEmpty(grdr.Cells(3).Value), Nothing, grdr.Cells(3).Value)
                    If IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value) <> Nothing Then

                        ' Date fields are parsed with the current culture and stored as dd/MM/yyyy
                        ' text, so an entry read as 5 March 2024 is saved as "05/03/2024". Every
                        ' other type is stored exactly as entered.
                        If CInt(grdr.Cells(2).Value) = clsProof.PDataType.DateTime Then
                            drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, DateTime.Parse(grdr.Cells(1).Value).ToString("dd/MM/yyyy"))
                        Else
                            drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value)
                        End If

                    Else
                        drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value)
                    End If

                    drProofFieldValue("LastUpdatedDate") = Date.Now
                    dtProofFieldValue.Rows.Add(drProofFieldValue)

                Next

                'End ProofFieldValue
                dtProof.DataSet.Merge(dtProofFieldValue)
                ' The field-value table in the proof dataset is cleared before merging again, so
                ' it holds only the rows built by this click.
                dtProof.DataSet.Tables("tblProofFieldValue").Clear()
                dtProof.DataSet.GetChanges()
                dtProof.DataSet.Merge(dtProofFieldValue)

                ' Only changed rows are sent, together with the dealer code. The returned id
                ' overwrites iProofID, and that value decides success.
                iProofID = oWS.ProofEntrySave(dtProof.DataSet.GetChanges, cSession.DealerCode)

                If iProofID > 0 Then 'save success

                    ' Clearing the tables and then calling AcceptChanges leaves no pending rows,
                    ' so a later GetChanges does not send this proof again.
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                    dtProof.Clear()
                    dtProof.AcceptChanges()
                    dtProofCustomer.Clear()
                    dtProofCustomer.AcceptChanges()

                    'Connect Proof Process

                    Dim drProofConnection As DataRow = dtProofConnection.NewRow
                    ' The saved id is recorded in dtProofConnection in memory. That row is not
                    ' part of the save just made.
                    drProofConnection("ProofID") = iProofID
                    drProofConnection("CreatedDate") = DateTime.Now
                    drProofConnection("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtProofConnection.Rows.Add(drProofConnection)

                    'End Connect Proof Process

                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")

                    ' The proof list is refreshed before the inputs are cleared.
                    PopulateProofView()

                    txtProofName.Text = ""
                    txtProofDescription.Text = ""
                    If Not picProofPreview.Image Is Nothing Then
                        picProofPreview.Image.Dispose()
                        picProofPreview.Image = Nothing
                    End If
                    iProofID = 0
                    cmbProofCategory.SelectedIndex = -1

                Else
                    ' On failure every table's pending rows are rolled back, and iProofID goes
                    ' back to 0, so a retry builds the new rows again from scratch.
                    dtProof.DataSet.Tables("tblProofFieldValue").RejectChanges()
                    dtProofFieldValue.RejectChanges()
                    dtProofCustomer.RejectChanges()
                    dtProof.RejectChanges()
                    iProofID = 0
                    mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "salestar connect")
                End If

            Else 'Edit 
                ' The edit path acts only when dsProofEditEntry has a tblProof table with at least
                ' one row. Otherwise the click changes nothing and shows no message.
                Dim drProof As DataRow

                If Not IsNothing(dsProofEditEntry.Tables("tblProof")) Then
                    If dsProofEditEntry.Tables("tblProof").Rows.Count > 0 Then
                        drProof = dsProofEditEntry.Tables("tblProof").Rows(0)
                        drProof("ProofTypeID") = CInt(cmbProofType.SelectedValue)
                        drProof("Name") = txtProofName.Text
                        drProof("Description") = txtProofDescription.Text
                        ' Unlike the new path, there is no PDF branch here. ProofDocument comes
                        ' from imgProof or becomes DBNull, and the placeholder thumbnail is used
                        ' when there is no image.
                        If Not imgProof Is Nothing Then
                            drProof("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
                            drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        Else
                            drProof("ProofDocument") = DBNull.Value
                            drProof("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        End If

                        drProof("UpdatedDate") = Date.Now
                        drProof("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drProof("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
                        drProof("FileExtension") = drProof("FileExtension")
                        drProof("bCustomerProof") = 1


                        ' An empty copy of the customer-link table's schema is added when the edit
                        ' dataset lacks that table, so later merges and GetChanges see a matching
                        ' table.
                        If dsProofEditEntry.Tables(dtProofCustomer.TableName) Is Nothing Then dsProofEditEntry.Tables.Add(dtProofCustomer.Clone)

                        Dim drProofFieldValue As DataRow


                        dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

                        ' Each grid row updates, in place, the stored value row whose ProofFieldID
                        ' matches cell 3. The row created by NewRow is only a placeholder that is
                        ' never added, so a grid field with no stored row gets no value row.
                        For Each grdr As DataGridViewRow In dgvProofField.Rows

                            drProofFieldValue = dtProofFieldValue.NewRow

                            For iProof As Integer = 0 To dtProofFieldValue.Rows.Count - 1

                                If dtProofFieldValue.Rows(iProof)("ProofFieldID") = IIf(IsNullOrEmpty(grdr.Cells(3).Value), Nothing, grdr.Cells(3).Value) Then

                                    drProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue").Rows(iProof)
                                    drProofFieldValue("ProofFieldDataID") = dtProofFieldValue.Rows(iProof)("ProofFieldDataID")
                                    drProofFieldValue("ProofID") = drProof("ProofID")
                                    drProofFieldValue("ProofFieldID") = IIf(IsNullOrEmpty(grdr.Cells(3).Value), Nothing, grdr.Cells(3).Value)
                                    If IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value) <> Nothing Then

                                        If CInt(grdr.Cells(2).Value) = clsProof.PDataType.DateTime Then
                                            drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, DateTime.Parse(grdr.Cells(1).Value).ToString("dd/MM/yyyy"))
                                        Else
                                            drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value)
                                        End If
                                    Else
                                        drProofFieldValue("ProofFieldValue") = IIf(IsNullOrEmpty(grdr.Cells(1).Value), Nothing, grdr.Cells(1).Value)
                                    End If

                                    drProofFieldValue("LastUpdatedDate") = Date.Now

                                End If

                            Next

                        Next

                        ' The edited value rows are merged into the edit dataset, so its
                        ' GetChanges carries both the proof changes and the field changes.
                        dsProofEditEntry.Merge(dtProofFieldValue)
                        ' iProofID is only replaced once the returned id shows the save succeeded.
                        Dim iSavedProofID As Integer = oWS.ProofEntrySave(dsProofEditEntry.GetChanges, cSession.DealerCode)

                        If iSavedProofID > 0 Then
                            iProofID = iSavedProofID

                            dtProofFieldValue.Clear()
                            dtProofFieldValue.AcceptChanges()
                            dsProofEditEntry.GetChanges()
                            ' The edit dataset is released here. Together with iProofID returning
                            ' to 0, this sends the next click down the new-proof path.
                            dsProofEditEntry = Nothing

                            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")
                            PopulateProofView()

                            txtProofName.Text = ""
                            txtProofDescription.Text = ""
                            If Not picProofPreview.Image Is Nothing Then
                                picProofPreview.Image.Dispose()
                                picProofPreview.Image = Nothing
                            End If

                            iProofID = 0
                            cmbProofCategory.SelectedIndex = -1

                        Else
                            ' A failed edit rejects no changes, so the edited rows stay modified
                            ' in memory.
                            mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "salestar connect")
                        End If


                    End If
                End If


            End If

        Catch ex As Exception

            ' Any exception is reported here. Rows already added or changed before it are left as
            ' they were.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub
#End Region

#Region "Next/Previous/OK/Cancel"

    ''' <summary>
    ''' Moves back one tab, and does nothing on the first tab.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click

        If tcConectionWizard.SelectedIndex > 0 Then
            tcConectionWizard.SelectedIndex -= 1
        End If
    End Sub


    ''' <summary>
    ''' Moves forward one tab unless the last tab is selected. When retail mandatory-field
    ''' validation is required and bNextButtonTabchange is False, the selection is then set from
    ''' tpPreviousTabPage. For example, with tpPreviousTabPage at 2 it goes to tab 1 and then ends
    ''' on tab 3.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        If tcConectionWizard.SelectedIndex < tcConectionWizard.TabPages.Count - 1 Then
            tcConectionWizard.SelectedIndex += 1

            If If(bRetailMAndetoryFieldValidationRequired AndAlso Not bNextButtonTabchange, 1, 0) Then
                tcConectionWizard.SelectedIndex = tpPreviousTabPage - 1
                tcConectionWizard.SelectedIndex = tpPreviousTabPage + 1
            End If
        End If


    End Sub
    ''' <summary>
    ''' Checks run in a fixed order, and the first failure sets btnOK.Tag to False and leaves the
    ''' form open. Every return path, including normal completion, resets the Tag to False.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim blnCustomerUpdated As Boolean = False
        btnOK.Tag = True

        ' For an upgrade, the remaining days are added to the renewal date only once per form, so
        ' repeated OK clicks after a failed check do not extend it again. For example, 30
        ' remaining days moves a renewal date of 1 June to 1 July.
        If Not bRemainingDaysAdded And tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
            Dim inttotaldays As Integer = GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
            bRemainingDaysAdded = True
            dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, inttotaldays, dtpConnectionRenewalDate.Value)
        End If

        ' A new customer without an id is validated and saved first. blnCustomerUpdated then stops
        ' the existing-customer block below from saving the customer a second time.
        If iCustomerID = 0 And mboolNewCustomer Then
            If UcCustomerPanel2.ValidateCustomerBeforeSave() Then
                If Not UcCustomerPanel2.UpdateCustomer(True) Then
                    btnOK.Tag = False
                    Exit Sub
                End If
            Else
                btnOK.Tag = False
                Exit Sub
            End If
            blnCustomerUpdated = True
        End If
        ' The connection, deposit item and insurance checks run in this order and stop at the
        ' first failure.
        If Not ValidateConnection() Then btnOK.Tag = False : Exit Sub
        If Not SelectDepItem() Then btnOK.Tag = False : Exit Sub
        If Not ValidateInsurance() Then btnOK.Tag = False : Exit Sub
        If iCustomerID <> 0 Then
            If Not blnCustomerUpdated Then
                If UcCustomerPanel2.ValidateCustomerBeforeSave() Then
                    If Not UcCustomerPanel2.UpdateCustomer(True) Then
                        btnOK.Tag = False
                        Exit Sub
                    End If
                Else
                    btnOK.Tag = False
                    Exit Sub
                End If
            End If
        End If
        ' The credit check runs only when the sale is not manual, the manual credit check box is
        ' clear, and the tariff process id is 11.
        If Not bIsManualSale And chkManualCreditCheckWithoutConnect.Checked = False Then
            If intTariffEbusinessProcessID = 11 Then
                If Not ValidateCreditCheck() Then btnOK.Tag = False : Exit Sub
            End If
        End If
        ' Port-in checks need both an existing port number and a PAC number. They run only for the
        ' first selected product, and only when that product has connection type 1 with tariff
        ' process 11.
        If Not txtExistingPortPhoneNo.Text.Trim = "" And Not txtPACNumber.Text.Trim = "" Then
            If chkManualCreditCheckWithoutConnect.Checked = False Or bIsManualSale Then
                'only validate intention to port for prepay where we have credit check for connection
                '11 epos
                Dim drrSelectedProduct() As DataRow = dtProduct.Select("ProductID=" & iProductIDs(0))
                ' When the first product id is not found in dtProduct, the port-in checks are
                ' skipped.
                If drrSelectedProduct.Length > 0 Then
                    If intTariffEbusinessProcessID = 11 And drrSelectedProduct(0)("ConnectionTypeID") = 1 Then
                        mboolWaitResponse = True
                        If ValidateAddintentionToPort() Then
                            'progress bar for validating port-in
                            If mboolWaitResponse Then
                                gbAbortPregressThread = False
                                gsProgressMessage = "Validate port-in details..."
                                gbShowTPointLog = False
                                ' A progress window runs on its own thread while
                                ' ValidatePortinDetails runs on this one. Setting
                                ' gbAbortPregressThread to True is what tells it to stop, and that
                                ' happens on both the failure and the success paths.
                                Dim thnb As Threading.Thread = New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                                thnb.Start()
                                'validate port-in details
                                If Not ValidatePortinDetails(iNetworkID) Then
                                    gbAbortPregressThread = True
                                    mboolWaitResponse = False
                                    btnOK.Tag = False
                                    Exit Sub
                                End If
                            End If
                            gbAbortPregressThread = True
                        Else
                            btnOK.Tag = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' Once every check passes, the connection, component, proof, proof review and credit check
        ' data are gathered in this order. The four flags handed to the owner are computed after
        ' that.
        SetConnectionData()

        'Set Connection To Points
        SetConnectionComponentData()
        SetConnectionProofData()

        SetConnectionDataWithProofReviewStatus()

        SetCreditCheckDetails()

        HasNetworkSale()
        SetInvoiceCheckBox()
        SetInsuranceCheckBox()
        SetCashBackCheckBox()

        ' IsConnection is True only while the product and trackable item ids are assigned, and is
        ' set back to False afterwards. frmSale receives an insurance flag, while frmRetailNew
        ' receives the three flags as print settings instead.
        If TypeOf SalestarOwner Is frmSale Then
            With CType(SalestarOwner, frmSale)
                .SaleCustomer = drSaleCustomer
                .CustomerDetails = mdsCustomerReturn
                .IsConnectionEdit = bIsEditConnection
                .IsConnection = True

                .ProductIDs(iConnectionID, mbDealItem) = iProductIDs
                .SelectedTrackableItemIDs(mbDealItem) = iTrackableItemIDs
                .IsConnection = False
                .SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                .AddDepositItem(mdrDeositItem)
                .HasNetworkSale = mboolHasNetworkSale
                .SetInvoiceCheckBox = mboolSetInvoiceCheckBox
                .SetInsuranceCheckBox = mboolSetInsuranceCheckBox
                .SetCashBackCheckBox = mboolSetCashbackCheckBox
            End With
        ElseIf TypeOf SalestarOwner Is frmRetailNew Then
            With CType(SalestarOwner, frmRetailNew)
                .SaleCustomer = drSaleCustomer
                .CustomerDetails = mdsCustomerReturn
                .IsConnectionEdit = bIsEditConnection
                .IsConnection = True
                .SelectedProductIDs(iConnectionID, mbDealItem) = iProductIDs
                .SelectedTrackableItemIDs(mbDealItem) = iTrackableItemIDs
                .IsConnection = False
                .SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                .AddDepositItem(mdrDeositItem)
                .PrintConnection = mboolHasNetworkSale
                .PrintInvoice = mboolSetInvoiceCheckBox
                .PrintCashback = mboolSetCashbackCheckBox
            End With
        End If

        btnOK.Tag = False
        ' The payment choice is remembered under the current user's key, which is created first.
        ' It is stored as "Invoice" when optInvoice is checked and as "DirectDebit" otherwise.
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\salestar\SaleConnectionWizard")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\salestar\SaleConnectionWizard", "CreditCheckPaymentBy", IIf(optInvoice.Checked = True, "Invoice", "DirectDebit"))

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Newly added proofs are cleared only when the cancel check lets the form close.
        If Not Validate3SaleBeforeCancel() Then Exit Sub
        ClearNewlyAddedProof()
        Me.Close()

    End Sub
#End Region

#Region "BarScan"

    Private Sub btnScanSerial_Click(sender As Object, e As EventArgs) Handles btnScanSerial.Click
        ' Scan errors are shown in a message.
        Try
            OnSerialNoScan()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Works like the serial scan button but runs the product barcode scan, and reports any error
    ''' the same way.
    ''' </summary>
    Private Sub btnScanProductCode_Click(sender As Object, e As EventArgs) Handles btnScanProductCode.Click

        Try
            OnBarProductCodeScan()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

    Private Sub frmSaleConnectionWizardVodafone_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Errors during load are shown in a message, and the form still opens when OnLoad fails partway.
            OnLoad()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region

End Class
