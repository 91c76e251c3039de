' Restores a saved credit-check outcome into the sale connection wizard, decides which credit and
' phone controls can be edited, fills the tariff search list for the current connection type and
' resolves a product to a connection definition. CheckPreviousCreditCheckResult reads dtConnection
' and dtCreditCheck and asks the network-integration web service for the stored proof list. It
' writes into the form's controls, dsProofHolder and fields such as mboolCreditCheckSucsess and
' strVendorTransactionID. BindTariff reads products from the session cache, and
' ShowServiceProviderScreen reads them from dtProduct. Option Compare Text makes string
' comparisons here, such as against "" or "000", case-insensitive.
Option Compare Text
Imports callarel.mCommon
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region " Methods "

    ''' <summary>
    ''' Makes two passes over dtConnection: first over rows with TariffEbusinessProcessID 13, then
    ''' over rows with EE_EBUSINESS_PROCESS_ID. In each pass only the first row whose
    ''' NetworkVendorTransactionID is non-null and non-empty is applied, and then the loop exits. A
    ''' null ID re-enables btnCreditCheck for non-manual sales and moves on, while an empty-string
    ''' ID is skipped without any change. When both passes find a row, the second pass writes last,
    ''' so its values win.
    ''' </summary>
    Private Sub CheckPreviousCreditCheckResult()
        If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
            ' Without this column the Select below would fail, so the method then does nothing.
            If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                Dim dr() As DataRow = dtConnection.Select("TariffEbusinessProcessID = 13")
                For Each iRows As DataRow In dr
                    If Not IsDBNull(iRows("NetworkVendorTransactionID")) Then
                        If iRows("NetworkVendorTransactionID") <> "" Then
                            txtCreditReference.Text = IIf(IsDBNull(iRows("CreditCheckReference")), "", iRows("CreditCheckReference"))
                            txtAgreementReferenceNo.Text = IIf(IsDBNull(iRows("Reference")), "", iRows("Reference"))
                            If Not dtCreditCheck Is Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                ' The credit-check row is found by the connection's CreditCheckID.
                                ' If none matches, the status, deposit and MRC controls keep their
                                ' current values.
                                Dim drCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID=" & iRows("CreditCheckID"))
                                If drCreditCheck.Length > 0 Then
                                    ' CreditCheckStatusID is used as a list position rather than a
                                    ' value, so the combo's item order must line up with the
                                    ' status IDs. A null status selects index 0.
                                    cmbCreditStatus.SelectedIndex = IIf(IsDBNull(drCreditCheck(0)("CreditCheckStatusID")), 0, drCreditCheck(0)("CreditCheckStatusID"))
                                    ' A null deposit shows as zero. Format N adds group separators
                                    ' and two decimals, so 1500 becomes 1,500.00 under a culture
                                    ' that groups with commas.
                                    lblDeposit.Text = CDec(IIf(IsDBNull(drCreditCheck(0)("DepositAmt")), 0, drCreditCheck(0)("DepositAmt"))).ToString("N")
                                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), "", drCreditCheck(0)("NumberOfConnection"))
                                    txtNotes.Text = "N/A"
                                    ' The currency symbol is always prefixed. A null threshold
                                    ' leaves only the symbol, while 25.5 gives the symbol followed
                                    ' by 25.50.
                                    txtMaxMRC.Text = cSession.CurrencySymbol & If(IsDBNull(drCreditCheck(0)("MaxMRCThreshold")), "", CDec(drCreditCheck(0)("MaxMRCThreshold")).ToString("#0.00"))
                                    If dtCreditCheck.Columns.Contains("ApplyMRCThreashold") Then
                                        ' The column name is spelled ApplyMRCThreashold, as the
                                        ' table holds it, and a null becomes
                                        ' ControlChars.NullChar. Only this first pass reads it.
                                        ApplyMRCThreshold = IIf(IsDBNull(drCreditCheck(0)("ApplyMRCThreashold")), ControlChars.NullChar, drCreditCheck(0)("ApplyMRCThreashold"))
                                    End If
                                    If dtCreditCheck.Columns.Contains("CurrentStackID") Then
                                        ' The value is kept in mCurrentStackID before being handed
                                        ' to SetPreviousNetwork.
                                        mCurrentStackID = drCreditCheck(0)("CurrentStackID")
                                        SetPreviousNetwork(mCurrentStackID)
                                    End If
                                    SetNumberOfConnections(IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), "", drCreditCheck(0)("NumberOfConnection")))
                                    ' Strips the symbol again and hides the N/A box only for a
                                    ' positive threshold. A null threshold leaves an empty string
                                    ' and 0.00 fails the > 0 test, so in both cases txtMaxMRCNA
                                    ' keeps its current visibility.
                                    If txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "") <> "" AndAlso CDec(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then
                                        txtMaxMRCNA.Visible = False
                                    End If
                                End If
                            End If
                            ' Stored proofs are restored only for a connection that is neither
                            ' being edited nor an upgrade.
                            If Not bIsEditConnection AndAlso tConnectionType <> ConnectionTypes.UPGRADE Then
                                ' Makes one web-service call per applied row, and Exit For lets at
                                ' most one row per pass get here.
                                Dim dsProofList As DataSet = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                                If Not dsProofList Is Nothing AndAlso dsProofList.Tables(0).Rows.Count > 0 Then
                                    Dim drProofList() As DataRow = dsProofList.Tables(0).Select("NetworkVendorTransactionID = " & IIf(IsDBNull(iRows("NetworkVendorTransactionID")), "", iRows("NetworkVendorTransactionID")))
                                    If drProofList.Length > 0 Then
                                        ' Clears every tick in the proof grid before the stored
                                        ' proofs are marked in dsProofHolder.
                                        For Each dr1 As DataGridViewRow In dgvProof.Rows
                                            dr1.Cells("Select").Value = False
                                        Next
                                        Dim strProof As String = drProofList(0)("ProofID").ToString()
                                        ' ProofID holds comma-separated ID|TypeID pairs. For
                                        ' example, "12|3,15|1," splits into "12|3", "15|1" and "".
                                        ' The empty item is skipped, proof 12 is ticked with type
                                        ' 3 and proof 15 with type 1.
                                        Dim strArr() As String = strProof.Split(CChar(","))
                                        If strArr.Length > 0 Then
                                            Dim lst As List(Of CustomerProof)
                                            For Each i In strArr
                                                If i = "" Then
                                                    Continue For
                                                End If
                                                Dim pr() As String = i.Split(CChar("|"))
                                                ' Entries without exactly one | separator, or whose
                                                ' ID is not in dsProofHolder's first table, are
                                                ' ignored.
                                                If pr.Length = 2 Then
                                                    Dim drpr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & pr(0))
                                                    If drpr.Length > 0 Then
                                                        drpr(0)("Select") = True
                                                        drpr(0)("ProofTypeID") = pr(1)
                                                        If lst Is Nothing Then
                                                            lst = New List(Of CustomerProof)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                            ' Once the stored proofs are restored, the grid and
                                            ' its add, acquire and browse buttons are locked, so
                                            ' the proof set tied to the earlier check cannot be
                                            ' changed through them.
                                            dgvProof.ReadOnly = True
                                            btnProofSaveAdd.Enabled = False
                                            btnProofAcquire.Enabled = False
                                            btnProofBrowse.Enabled = False
                                        End If
                                    End If
                                End If
                            End If

                            ' Index 4 counts as a failure. Any other index, including the 0 used
                            ' for a null status, marks the check as succeeded.
                            If cmbCreditStatus.SelectedIndex = 4 Then
                                mboolCreditCheckSucsess = False
                            Else
                                mboolCreditCheckSucsess = True
                            End If
                            strVendorTransactionID = IIf(IsDBNull(iRows("NetworkVendorTransactionID")), "", iRows("NetworkVendorTransactionID"))

                            ' This test uses SelectedValue, not SelectedIndex. Values 1 and 4
                            ' block a new credit check; otherwise the button is enabled unless
                            ' this is a manual sale, in which case it is left as it was.
                            If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                                btnCreditCheck.Enabled = False
                            Else
                                If bIsManualSale = False Then
                                    btnCreditCheck.Enabled = True
                                End If
                            End If
                            ' Only the first qualifying row of this pass is applied.
                            Exit For
                        End If
                    Else
                        ' A null transaction ID offers the credit-check button, except for manual
                        ' sales, and the loop carries on to the next row.
                        If bIsManualSale = False Then
                            btnCreditCheck.Enabled = True
                        End If
                    End If
                Next


                ' The second pass is the same as the first except that it does not read
                ' ApplyMRCThreashold, and it also restores the product-information choice and the
                ' payment type. Because it runs after the first pass, it overwrites anything that
                ' pass set.
                Dim drconnecion() As DataRow = dtConnection.Select("TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID)
                For Each iRows As DataRow In drconnecion
                    If Not IsDBNull(iRows("NetworkVendorTransactionID")) Then
                        If iRows("NetworkVendorTransactionID") <> "" Then
                            txtCreditReference.Text = IIf(IsDBNull(iRows("CreditCheckReference")), "", iRows("CreditCheckReference"))
                            txtAgreementReferenceNo.Text = IIf(IsDBNull(iRows("Reference")), "", iRows("Reference"))
                            If Not dtCreditCheck Is Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                Dim drCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID=" & iRows("CreditCheckID"))
                                If drCreditCheck.Length > 0 Then
                                    cmbCreditStatus.SelectedIndex = IIf(IsDBNull(drCreditCheck(0)("CreditCheckStatusID")), 0, drCreditCheck(0)("CreditCheckStatusID"))
                                    lblDeposit.Text = CDec(IIf(IsDBNull(drCreditCheck(0)("DepositAmt")), 0, drCreditCheck(0)("DepositAmt"))).ToString("N")
                                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), "", drCreditCheck(0)("NumberOfConnection"))
                                    txtNotes.Text = "N/A"
                                    txtMaxMRC.Text = cSession.CurrencySymbol & If(IsDBNull(drCreditCheck(0)("MaxMRCThreshold")), "", CDec(drCreditCheck(0)("MaxMRCThreshold")).ToString("#0.00"))
                                    If dtCreditCheck.Columns.Contains("CurrentStackID") Then
                                        mCurrentStackID = drCreditCheck(0)("CurrentStackID")
                                        SetPreviousNetwork(mCurrentStackID)
                                    End If
                                    SetNumberOfConnections(IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), "", drCreditCheck(0)("NumberOfConnection")))
                                    If txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "") <> "" AndAlso CDec(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then
                                        txtMaxMRCNA.Visible = False
                                    End If
                                End If
                            End If
                            If Not bIsEditConnection AndAlso tConnectionType <> ConnectionTypes.UPGRADE Then
                                Dim dsProofList As DataSet = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                                If Not dsProofList Is Nothing AndAlso dsProofList.Tables(0).Rows.Count > 0 Then
                                    Dim drProofList() As DataRow = dsProofList.Tables(0).Select("NetworkVendorTransactionID = " & IIf(IsDBNull(iRows("NetworkVendorTransactionID")), "", iRows("NetworkVendorTransactionID")))
                                    If drProofList.Length > 0 Then
                                        For Each dr1 As DataGridViewRow In dgvProof.Rows
                                            dr1.Cells("Select").Value = False
                                        Next
                                        Dim strProof As String = drProofList(0)("ProofID").ToString()
                                        Dim strArr() As String = strProof.Split(CChar(","))
                                        If strArr.Length > 0 Then
                                            Dim lst As List(Of CustomerProof)
                                            For Each i In strArr
                                                If i = "" Then
                                                    Continue For
                                                End If
                                                Dim pr() As String = i.Split(CChar("|"))
                                                If pr.Length = 2 Then
                                                    Dim drpr() As DataRow = dsProofHolder.Tables(0).Select("ProofID =" & pr(0))
                                                    If drpr.Length > 0 Then
                                                        drpr(0)("Select") = True
                                                        drpr(0)("ProofTypeID") = pr(1)
                                                        If lst Is Nothing Then
                                                            lst = New List(Of CustomerProof)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        dgvProof.ReadOnly = True
                                        btnProofSaveAdd.Enabled = False
                                        btnProofAcquire.Enabled = False
                                        btnProofBrowse.Enabled = False

                                        ' A SelectedPI that is empty or "000" leaves the panel as
                                        ' it is. Any other value shows the product-information
                                        ' panel and selects that value.
                                        Dim strPI As String = IIf(IsDBNull(drProofList(0)("SelectedPI")), "", drProofList(0)("SelectedPI"))
                                        If strPI <> "" AndAlso strPI <> "000" Then
                                            pnlProductInformation.Visible = True
                                            cboProductInformation.SelectedValue = strPI
                                        End If
                                        ' PaymentTypeID is used as a list index for cmbPaymentBy,
                                        ' and a null keeps the current selection.
                                        Dim iPaymentTypeID As Integer = IIf(IsDBNull(drProofList(0)("PaymentTypeID")), cmbPaymentBy.SelectedIndex, drProofList(0)("PaymentTypeID"))
                                        cmbPaymentBy.SelectedIndex = iPaymentTypeID
                                    End If
                                End If
                            Else
                                ' For an upgrade that is not being edited, proofs are not
                                ' restored; only the stored payment type is.
                                If Not bIsEditConnection AndAlso tConnectionType = ConnectionTypes.UPGRADE Then
                                    Dim dsProofList As DataSet = Common.oWS.NetworkIntegrationCreditCheckList(iCustomerID, iNetworkID, "", cSession.DealerCode)
                                    If Not dsProofList Is Nothing AndAlso dsProofList.Tables(0).Rows.Count > 0 Then
                                        Dim drProofList() As DataRow = dsProofList.Tables(0).Select("NetworkVendorTransactionID = " & IIf(IsDBNull(iRows("NetworkVendorTransactionID")), "", iRows("NetworkVendorTransactionID")))
                                        If drProofList.Length > 0 Then
                                            Dim iPaymentTypeID As Integer = IIf(IsDBNull(drProofList(0)("PaymentTypeID")), cmbPaymentBy.SelectedIndex, drProofList(0)("PaymentTypeID"))
                                            cmbPaymentBy.SelectedIndex = iPaymentTypeID
                                        End If
                                    End If
                                End If

                            End If
                            If cmbCreditStatus.SelectedIndex = 4 Then
                                mboolCreditCheckSucsess = False
                            Else
                                mboolCreditCheckSucsess = True
                            End If
                            strVendorTransactionID = IIf(IsDBNull(iRows("NetworkVendorTransactionID")), "", iRows("NetworkVendorTransactionID"))

                            If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                                btnCreditCheck.Enabled = False
                            Else
                                If bIsManualSale = False Then
                                    btnCreditCheck.Enabled = True
                                End If
                            End If
                            Exit For
                        End If
                    Else
                        If bIsManualSale = False Then
                            btnCreditCheck.Enabled = True
                        End If
                    End If
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' The credit status, reference, notes and max-MRC controls are always locked, whatever the
    ''' argument. The argument only switches the payment and phone-number controls. True disables
    ''' the payment combo, the existing-number combo and the new-number box and makes the migrate
    ''' number read-only; False unlocks them.
    ''' </summary>
    Private Sub EnableDisableCreditControls(ByVal enable As Boolean)
        cmbCreditStatus.Enabled = False
        txtCreditReference.ReadOnly = True
        txtAgreementReferenceNo.ReadOnly = True
        txtNotes.ReadOnly = True
        txtMaxMRC.ReadOnly = True
        cmbPaymentBy.Enabled = Not enable
        txtMigratePhoneNumber.ReadOnly = enable
        cmbCalritroExistingPhoneNo.Enabled = Not enable
        txtNewPhoneNumber.Enabled = Not enable
    End Sub

    ''' <summary>
    ''' Fills cmbTariffSearch with cached products of ProductTypeID 2 or 3, narrowed by
    ''' tConnectionType. NEW_ takes ConnectionTypeID 1 non-prepay, UPGRADE takes 2, MIGRATE takes 3
    ''' and PREPAY takes ConnectionTypeID 1 with bprepay 1; ALL or any other type gets no further
    ''' filter. The function has no return type and never assigns a result, so callers receive
    ''' Nothing.
    ''' </summary>
    Private Function BindTariff()
        Dim drProducts() As DataRow
        Dim dsProducts As New DataSet
        Dim dr As DataRow

        If tConnectionType = ConnectionTypes.ALL Then
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        ElseIf tConnectionType = ConnectionTypes.NEW_ Then
            '' Tarrifs are not displaying according to the checkbox 
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.UPGRADE Then
            '' Tarrifs are not displaying according to the checkbox 
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 2 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.MIGRATE Then
            '' Tarrifs are not displaying according to the checkbox 
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 3 And bprepay = 0")
        ElseIf tConnectionType = ConnectionTypes.PREPAY Then
            '' Tarrifs are not displaying according to the checkbox 
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 1")
        Else
            drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
        End If

        ' When no product matches, the combo keeps whatever data source it had before.
        If (Not drProducts Is Nothing AndAlso drProducts.Length > 0) Then
            ' Merge copies the selected rows into a new table in dsProducts, so adding the blank
            ' row below does not touch the cached tblProduct.
            dsProducts.Merge(drProducts)
            ' A blank entry with ProductID -1 lets the combo show no tariff. Its place in the list
            ' follows the DefaultView's order.
            dr = dsProducts.Tables(0).NewRow()
            dr("Name") = ""
            dr("ProductID") = -1
            dsProducts.Tables(0).Rows.Add(dr)

            cmbTariffSearch.DataSource = dsProducts.Tables(0).DefaultView
            cmbTariffSearch.DisplayMember = "Name"
            cmbTariffSearch.ValueMember = "ProductID"
        End If
    End Function

    ''' <summary>
    ''' Returns the ConnectionDefinitionID for a product's service provider. It returns 0 when the
    ''' product is unknown, when the dialog is not confirmed with OK or when an error is caught,
    ''' because a Function that reaches End Function returns Integer's default of 0.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        Dim dtTemp As DataTable
        ' Clone copies only the schema, giving an empty table that collects one row per provider.
        dtTemp = dtConnectionDefinitionComponentProductClass.Clone
        If dtProduct.Select("ProductID=" & iProductID).Length = 0 Then Return 0
        Dim iProductClassID As Integer = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
        Dim dr() As DataRow
        dr = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClassID)
        For Each r As DataRow In dr
            ' Keeps the first row seen for each ServiceProviderID, so later rows for the same
            ' provider with other definitions are dropped. For example, rows SP 5/def 10, SP 5/def
            ' 11 and SP 7/def 12 leave SP 5/def 10 and SP 7/def 12.
            If dtTemp.Select("ServiceProviderID=" & r("ServiceProviderID")).Length = 0 Then
                dtTemp.ImportRow(r)
            End If
        Next
        Try

            ' A provider passed in by the caller is used without asking: with the example above,
            ' iSPID 7 returns 12. The default iSPID of 0 matches only a provider whose ID is 0.
            If (dtTemp.Select("ServiceProviderID=" & iSPID).Length = 1) Then
                Return dtTemp.Select("ServiceProviderID=" & iSPID)(0)("ConnectionDefinitionID")
            ElseIf dtTemp.Rows.Count = 1 Then
                Return dtTemp.Rows(0)("ConnectionDefinitionID")
            Else
                ' With several providers and no match for iSPID, the user picks from dtTemp in a
                ' modal dialog centred on this form.
                Dim frmServiceProvider As New frmSaleHandsetTariffServiceProviders(dtTemp)
                frmServiceProvider.CalritroOwner = Me
                frmServiceProvider.StartPosition = FormStartPosition.CenterParent
                If (frmServiceProvider.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Return frmServiceProvider.ConnectionDefinitionID
                End If
            End If
        Catch ex As Exception
            ' The error is shown to the user, and the function then falls through and returns 0.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

#End Region


End Class
