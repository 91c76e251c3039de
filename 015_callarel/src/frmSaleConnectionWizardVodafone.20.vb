' Records the network-integration outcome of a connection sale and turns the network's
' credit-check reply into the wizard's controls and flags. It also builds display tables, maps
' titles and resolves scanned serials into products. The two save methods each build a one-row
' DataSet and send it with the dealer code through Common.oWS. SetCreditCheckresults reads the
' same BusinessObjectOutOfContractInfo reply and leaves state behind in mboolCreditCheckSucsess,
' mboolWaitResponse, mstrNetworkSaleID and mCommon.gbAbortPregressThread. ScanTrackableItem works
' against cSession.dsCache and adds a temporary relation to it, which it removes before returning.
' Because of Option Compare Text, every plain string comparison and Select Case in this file
' ignores case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' Logs one vendor transaction for the sale and reports whether the web service accepted it. It
    ''' packs the reply's ErrorCode with the form's iNetworkID, iCustomerID and iSaleOrderID into a
    ''' single-row table, so those fields must already be set. The result is True only when the
    ''' service returns a positive value. Any exception is shown to the user and turned into False,
    ''' so callers see only the Boolean.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal result As BusinessObjectOutOfContractInfo, ByVal strTransactionID As String) As Boolean

        Dim Col_NetworkTrasactionID As DataColumn
        Dim Col_VendorTransactionID As DataColumn
        Dim Col_NetworkID As DataColumn
        Dim Col_TransactionType As DataColumn
        Dim Col_CustomerID As DataColumn
        Dim Col_ConnectionID As DataColumn
        Dim Col_NetworkStatus As DataColumn
        Dim Col_LastUpdatedBy As DataColumn
        Dim Col_SaleOrderID As DataColumn
        Dim Col_PhoneNumber As DataColumn
        Dim dr As DataRow
        Dim ds As DataSet
        Dim saveStatus As Integer
        Try
            ds = New DataSet
            ' Every Columns.Add below finds the table by this exact name, so renaming it means
            ' changing each lookup as well.
            ds.Tables.Add(New DataTable("tblNetworkIntegTransaction")) ' re name the table


            ' The column names and types here form the schema the service receives. A value that
            ' cannot convert to a column's type makes the row assignment throw, which lands in the
            ' Catch.
            Col_NetworkTrasactionID = New DataColumn("NetworkTrasactionID")

            Col_NetworkTrasactionID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_NetworkTrasactionID)
            Col_VendorTransactionID = New DataColumn("VendorTransactionID")
            Col_VendorTransactionID.DataType = System.Type.GetType("System.String")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_VendorTransactionID)
            Col_NetworkID = New DataColumn("NetworkID")
            Col_NetworkID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_NetworkID)


            Col_TransactionType = New DataColumn("TransactionType")
            Col_TransactionType.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_TransactionType)
            Col_CustomerID = New DataColumn("CustomerID")
            Col_CustomerID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_CustomerID)
            Col_ConnectionID = New DataColumn("ConnectionID")
            Col_ConnectionID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_ConnectionID)
            Col_NetworkStatus = New DataColumn("NetworkStatus")
            Col_NetworkStatus.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_NetworkStatus)
            Col_LastUpdatedBy = New DataColumn("LastUpdatedBy")
            Col_LastUpdatedBy.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_LastUpdatedBy)
            Col_SaleOrderID = New DataColumn("SaleOrderID")
            Col_SaleOrderID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_SaleOrderID)
            Col_PhoneNumber = New DataColumn("PhoneNumber")
            Col_PhoneNumber.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegTransaction").Columns.Add(Col_PhoneNumber)

            ' ConnectionID and PhoneNumber are declared as columns but get no value, so they reach
            ' the service as DBNull.
            dr = ds.Tables(0).NewRow
            dr("NetworkTrasactionID") = -1
            dr("VendorTransactionID") = strTransactionID
            dr("TransactionType") = 1
            dr("NetworkID") = iNetworkID
            dr("CustomerID") = iCustomerID
            ' ErrorCode is an OCSaleErrorType value and is stored as its underlying integer in the
            ' Int32 column.
            dr("NetworkStatus") = result.ErrorCode
            dr("LastUpdatedBy") = cSession.LogedInEmployeeID
            dr("SaleOrderID") = iSaleOrderID
            ds.Tables(0).Rows.Add(dr)


            If Not ds.Tables(0) Is Nothing Then

                ' Zero or any negative status from the service is treated the same as a failed
                ' save.
                saveStatus = Common.oWS.SaveNetworkIntegTransaction(ds, cSession.DealerCode)
                If saveStatus > 0 Then
                    Return True
                End If
                Return False
            Else
                Return False
            End If

        Catch ex As Exception
            ' The message box is the only trace of the failure, because the caller just receives
            ' False.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flattens each address into one comma-joined display string and puts it in a row next to its
    ''' AddressKey. The result works as a list source where AddID is the row position and AddressKey
    ''' identifies the chosen address. There is no Try block, so a Nothing list throws to the caller
    ''' at GetEnumerator.
    ''' </summary>
    Private Function PrepareAddressTable(ByVal ListAddress As List(Of Address)) As DataTable
        Dim tmpEnumerator As List(Of wsNetworkIntegration.Address).Enumerator
        Dim tmpTable As DataTable = New DataTable

        ' AddID holds a running number and not any ID from the service.
        tmpTable.Columns.Add("AddID", System.Type.GetType("System.Int32"))
        tmpTable.Columns.Add("Address", System.Type.GetType("System.String"))
        tmpTable.Columns.Add("AddressKey", System.Type.GetType("System.String"))
        Dim ID As Integer
        Dim StrAddress As String = ""
        ID = 0
        tmpEnumerator = ListAddress.GetEnumerator
        Do While tmpEnumerator.MoveNext
            With tmpEnumerator.Current

                ' Nothing entries are skipped before ID is incremented, so AddID stays contiguous
                ' from 0 even when the list has gaps.
                If Not tmpEnumerator.Current Is Nothing Then
                    StrAddress = ""
                    ' Each part is added only when Common.IsNullOrEmpty rejects it, so missing
                    ' parts leave no empty slot between commas.
                    If Not Common.IsNullOrEmpty(.HouseName) Then
                        StrAddress = .HouseName
                    End If
                    If Not Common.IsNullOrEmpty(.AddressLine1) Then
                        ' HouseName and AddressLine1 are the only parts that check for an empty
                        ' accumulator, so either of them can start the string without a comma.
                        If StrAddress = "" Then ' if house name is null
                            StrAddress = .AddressLine1
                        Else
                            StrAddress += "," + .AddressLine1
                        End If
                    End If
                    If Not Common.IsNullOrEmpty(.AddressLine2) Then
                        StrAddress += "," + .AddressLine2
                    End If
                    If Not Common.IsNullOrEmpty(.AddressLine3) Then
                        StrAddress += "," + .AddressLine3
                    End If
                    If Not Common.IsNullOrEmpty(.AddressLine4) Then
                        StrAddress += "," + .AddressLine4
                    End If
                    If Not Common.IsNullOrEmpty(.AddressLine5) Then
                        StrAddress += "," + .AddressLine5
                    End If
                    If Not Common.IsNullOrEmpty(.City) Then
                        StrAddress += "," + .City
                    End If
                    If Not Common.IsNullOrEmpty(.State) Then
                        StrAddress += "," + .State
                    End If
                    ' For example, AddressLine1 "1 High St", City "Leeds" and PostCode "LS1" with
                    ' everything else empty give "1 High St,Leeds,LS1".
                    If Not Common.IsNullOrEmpty(.PostCode) Then
                        StrAddress += "," + .PostCode
                    End If

                    If Not Common.IsNullOrEmpty(.Country) Then
                        StrAddress += "," + .Country
                    End If

                    ' AddressKey is copied unchanged, so a row chosen by its display text can
                    ' still be traced back to the key the service sent.
                    tmpTable.Rows.Add(ID, StrAddress, .AddressKey)
                    ID += 1

                End If
            End With
        Loop

        Return tmpTable
    End Function
    ''' <summary>
    ''' Maps a title string onto the service's TitleType enumeration.
    ''' </summary>
    Private Function GetTitle(ByVal strTitle As String) As wsNetworkIntegration.TitleType
        ' Option Compare Text makes these matches ignore case, so "mr" and "MR" both give Mr.
        ' There is no trimming, so " Mr" or "Mr." fall through to Case Else.
        Select Case strTitle
            Case ""
                Return wsNetworkIntegration.TitleType.NONE
            Case "Mr"
                Return wsNetworkIntegration.TitleType.Mr
            Case "Mrs"
                Return wsNetworkIntegration.TitleType.Mrs
            Case "Miss"
                Return wsNetworkIntegration.TitleType.Miss
            Case "Dr"
                Return wsNetworkIntegration.TitleType.Dr
            Case "Ms"
                Return wsNetworkIntegration.TitleType.Ms
            Case "Lady"
                Return wsNetworkIntegration.TitleType.Lady
            Case "Prof"
                Return wsNetworkIntegration.TitleType.Prof
            Case "Rev"
                Return wsNetworkIntegration.TitleType.Rev
            Case "Sir"
                Return wsNetworkIntegration.TitleType.Sir
            ' Unknown titles map to NONE, the same result as an empty string, so no input ever
            ' raises an error.
            Case Else
                Return wsNetworkIntegration.TitleType.NONE
        End Select
    End Function

    ''' <summary>
    ''' Applies a credit-check reply to the form. Each ErrorCode branch chooses a cmbCreditStatus
    ''' index and sets the success and wait flags that later wizard steps read. Every branch except
    ''' the one for CREDIT_CHECK_FAILED reads result.BusinessObjectList(0) directly, so the reply
    ''' must carry at least one element. Every branch ends by calling
    ''' EnableDisableCreditControls(False), after the unconditional True call at the top.
    ''' </summary>
    Private Sub SetCreditCheckresults(ByVal result As BusinessObjectOutOfContractInfo)

        EnableDisableCreditControls(True)
        ' The vendor transaction ID is shown as the agreement reference and locked. Only the
        ' CREDIT_CHECK_FAILED branch unlocks it again.
        txtAgreementReferenceNo.Text = strVendorTransactionID
        txtAgreementReferenceNo.ReadOnly = True

        txtNumberOfConnectionsRequired.Enabled = False

        If result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.SUCCESS Then
            cmbCreditStatus.Enabled = True
            ' On success the status combo goes to index 1. The free-text fields are cleared first
            ' so that values from an earlier check cannot survive when the reply carries no
            ' CreditCheck.
            cmbCreditStatus.SelectedIndex = 1
            txtCreditLimt.Text = ""
            txtMaxhandset.Text = ""
            txtreason.Text = ""
            chkRomingAuth.Checked = False
            txtNotes.Text = ""

            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then
                    ' Only the success branch formats the deposit with "#,##0.00", so 1500 shows
                    ' as "1,500.00". The other branches use plain ToString, which gives "1500".
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString("#,##0.00")
                    txtreason.Text = result.BusinessObjectList(0).CreditCheck.Reason
                    ' CreditClass is shown in the notes box. In the success branch the reason and
                    ' notes therefore come from the reply, and they stay empty when CreditCheck is
                    ' Nothing.
                    txtNotes.Text = result.BusinessObjectList(0).CreditCheck.CreditClass
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            ' A successful check clears the wait flag and also locks the manual-check checkbox,
            ' which no other branch touches.
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
            chkManualCreditCheckWithoutConnect.Enabled = False

        ElseIf result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.APPLICANT_AÙTHENTICATION_FAILED Then
            ' Authentication failure (APPLICANT_AÙTHENTICATION_FAILED) selects status index 3. It
            ' still sets mboolCreditCheckSucsess to True and clears the wait flag.
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then

                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            chkRomingAuth.Checked = False
            txtMaxhandset.Text = ""
            txtCreditLimt.Text = ""
            txtreason.Text = ""
            mboolWaitResponse = False
            mboolCreditCheckSucsess = True
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False

        ElseIf result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.EXCEPTION_OCCURED Then
            ' EXCEPTION_OCCURED is handled exactly like the authentication failure: status index
            ' 3, success flag True and wait flag False.
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then

                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            chkRomingAuth.Checked = False
            txtMaxhandset.Text = ""
            txtCreditLimt.Text = ""
            txtreason.Text = ""
            mboolWaitResponse = False
            mboolCreditCheckSucsess = True
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False

        ElseIf result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.CONNECTION_FAILED Then
            ' For CONNECTION_FAILED the progress thread is told to abort both before and after the
            ' fields are filled. Status index 2 is selected, and mboolWaitResponse stays True
            ' while the success flag is also set.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then

                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True

        ElseIf result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.DATABASE_SERVER_ERROR Then
            ' DATABASE_SERVER_ERROR follows the CONNECTION_FAILED path exactly: status index 2,
            ' wait flag True and success flag True.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then

                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True

        ElseIf result.ErrorCode = wsNetworkIntegration.OCSaleErrorType.CREDIT_CHECK_FAILED Then
            ' CREDIT_CHECK_FAILED is the only branch that never reads BusinessObjectList. It
            ' selects status index 4, sets the success flag to False and clears mstrNetworkSaleID.
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            mstrNetworkSaleID = ""
            mCommon.gbAbortPregressThread = True
            ' Unlocking the agreement reference here lets the user enter it again after a declined
            ' check.
            txtAgreementReferenceNo.ReadOnly = False

        Else
            ' Any other code selects status index 5. The success flag becomes False while the wait
            ' flag becomes True, and deposit details are still copied when present.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False

            If Not (result.BusinessObjectList(0) Is Nothing) Then
                If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then

                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not (result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing) Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not (result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing) Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True

        End If

    End Sub

    ''' <summary>
    ''' Stores the credit-check outcome as a single row and returns whatever
    ''' NetworkIntegrationCreditCheckSave returns. On any exception it shows the error and returns
    ''' 0, which is the Integer default once the Catch falls through. NetworkIntegCreditCheckID is
    ''' passed through unchanged into the row.
    ''' </summary>
    Private Function SaveNetworkIntegCreditCheck(ByVal result As BusinessObjectOutOfContractInfo, ByVal NetworkIntegCreditCheckID As Integer) As Integer

        Dim Col_NetworkIntegCreditCheckID As DataColumn
        Dim Col_NetworkVendorTransactionID As DataColumn
        Dim Col_CustomerID As DataColumn
        Dim Col_NetworkID As DataColumn
        Dim Col_Status As DataColumn
        Dim Col_CreditClass As DataColumn
        Dim Col_DepositAmount As DataColumn
        Dim Col_LastUpdatedBy As DataColumn
        Dim Col_ProofID As DataColumn
        Dim Col_ConnectionsRequested As DataColumn
        Dim dr As DataRow
        Dim ds As DataSet
        Dim StrProofID As String
        Try


            ds = New DataSet
            ' The table name and the column names below are what the service receives, and the
            ' column lookups depend on this name.
            ds.Tables.Add(New DataTable("tblNetworkIntegCreditCheck")) ' re name the table


            Col_NetworkIntegCreditCheckID = New DataColumn("NetworkIntegCreditCheckID")
            Col_NetworkIntegCreditCheckID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_NetworkIntegCreditCheckID)

            Col_CustomerID = New DataColumn("CustomerID")
            Col_CustomerID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_CustomerID)

            Col_NetworkID = New DataColumn("NetworkID")
            Col_NetworkID.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_NetworkID)

            Col_NetworkVendorTransactionID = New DataColumn("NetworkVendorTransactionID")
            Col_NetworkVendorTransactionID.DataType = System.Type.GetType("System.String")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_NetworkVendorTransactionID)

            Col_Status = New DataColumn("Status")
            Col_Status.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_Status)

            Col_CreditClass = New DataColumn("CreditClass")
            Col_CreditClass.DataType = System.Type.GetType("System.String")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_CreditClass)

            Col_DepositAmount = New DataColumn("DepositAmount")
            Col_DepositAmount.DataType = System.Type.GetType("System.Decimal")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_DepositAmount)

            Col_LastUpdatedBy = New DataColumn("LastUpdatedBy")
            Col_LastUpdatedBy.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_LastUpdatedBy)

            Col_ConnectionsRequested = New DataColumn("ConnectionsRequested")
            Col_ConnectionsRequested.DataType = System.Type.GetType("System.Int32")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_ConnectionsRequested)

            Col_ProofID = New DataColumn("ProofID")
            Col_ProofID.DataType = System.Type.GetType("System.String")
            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(Col_ProofID)

            dr = ds.Tables(0).NewRow
            dr("NetworkIntegCreditCheckID") = NetworkIntegCreditCheckID
            dr("CustomerID") = iCustomerID
            ' NetworkID is written as the fixed value 5 here, whereas SaveNetworkIntegTransaction
            ' takes it from iNetworkID.
            dr("NetworkID") = 5
            dr("NetworkVendorTransactionID") = result.BusinessObjectList(0).ExternalTransactionID
            ' ConnectionStatus is converted to its integer value so that it fits the Int32 Status
            ' column.
            dr("Status") = CType(result.BusinessObjectList(0).ConnectionStatus, Integer)

            ' Without a CreditCheck object, CreditClass and DepositAmount stay DBNull.
            If Not (result.BusinessObjectList(0).CreditCheck Is Nothing) Then
                dr("CreditClass") = result.BusinessObjectList(0).CreditCheck.CreditClass
                dr("DepositAmount") = result.BusinessObjectList(0).CreditCheck.DepositAmount
            End If
            dr("LastUpdatedBy") = cSession.LogedInEmployeeID

            ' A blank box is stored as 0. Otherwise "3" gives 3, while text such as "two" makes
            ' Integer.Parse throw and the method returns 0 through the Catch.
            Dim ConnectionsRequested As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim = "", 0, txtNumberOfConnectionsRequired.Text))
            dr("ConnectionsRequested") = ConnectionsRequested

            ' *** PROOF ID COLLECTION *** ' 
            StrProofID = ""
            ' The proof string is built only when every link down to a non-empty Proofs array
            ' exists. Otherwise ProofID stays DBNull.
            If Not result Is Nothing AndAlso Not result.BusinessObjectList Is Nothing AndAlso result.BusinessObjectList.Length > 0 AndAlso Not result.BusinessObjectList(0).Applicant Is Nothing _
            AndAlso Not result.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso result.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                Dim ListProofs() As CustomerProof = result.BusinessObjectList(0).Applicant.Proofs
                Dim iCount As Integer

                For iCount = 0 To ListProofs.Length - 1
                    With ListProofs(iCount)
                        ' Each proof adds a comma, its ID, a pipe and its type, so proofs with IDs
                        ' 12 and 15 give ",12|type,15|type" with a leading comma.
                        StrProofID += "," & CStr(.ProofID) & "|" & CStr(.ProofType)
                    End With
                Next

                dr("ProofID") = StrProofID

            End If

            ds.Tables(0).Rows.Add(dr)

            ' The service's return value is handed to the caller unchanged.
            Return Common.oWS.NetworkIntegrationCreditCheckSave(ds, cSession.DealerCode)

        Catch ex As Exception
            ' No Return follows the message, so the function yields 0 here.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Finds an active trackable item whose value in one of the configured serial columns equals
    ''' sValue. After an optional stock-age override check, it turns the item into a Product through
    ''' AddTrackableItem. When the form has a connection definition, the item's product class and
    ''' supplier must fit that definition. A refused override returns objCurrentProduct with
    ''' pProductID set to -1. Other rejections and exceptions leave without a product.
    ''' </summary>
    Private Function ScanTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, Optional ByVal bCheckWithConnectionDefinition As Boolean = False, Optional ByVal bEnableUserRightValidation As Boolean = True) As Product

        Dim dcTrackableItemIDTrackableItemIDs As DataColumn, dcLinkParentForeignKeyIDTrackableItemIDs As DataColumn
        Dim drParentRow As DataRow
        Dim drRelationship As DataRelation
        Dim dsAdditional As DataSet
        Dim ColumArray() As String
        Dim strColumn As String
        Dim drRow As DataRow
        Dim intProductClassID As Integer
        Dim intProductTypeID As Integer
        Dim drTrackableItem() As DataRow
        Dim objCurrentProduct As Product
        Dim intSupplierID As Integer
        Dim drConnectionDefinitionComponent() As DataRow
        Dim drConnectionDefinitionComponentProductClass() As DataRow
        Dim iStockAgeValue As Integer
        Dim mintMaxStockAgeValue As Integer
        Dim maxPrice As Decimal
        Try

            dsAdditional = New DataSet
            ' Get column names for trackable item from system setting 
            ColumArray = GetTrackableColmunNames(iTrackableFormatTypeID)
            ' With no configured columns for this format type, an empty Product is returned at
            ' once and the cache is not touched.
            If ColumArray Is Nothing Then Return New Product

            dcTrackableItemIDTrackableItemIDs = dtProduct.Columns("ProductID")
            dcLinkParentForeignKeyIDTrackableItemIDs = dtTrackableItem.Columns("ProductID")

            ' create relation between product and trackable item
            drRelationship = New DataRelation("Product_TrackableItem", dcTrackableItemIDTrackableItemIDs, dcLinkParentForeignKeyIDTrackableItemIDs)

            ' The relation lets GetParentRow reach the product row further down. Constraints are
            ' switched off so that adding it does not validate existing rows, and the Finally
            ' block removes it again because adding a second relation with the same name would
            ' throw.
            cSession.dsCache.EnforceConstraints = False
            cSession.dsCache.Relations.Add(drRelationship)


            For Each strColumn In ColumArray

                ' Single quotes are doubled for the filter expression, so O'Brien is searched as
                ' 'O''Brien'. Only rows with ItemStatusID=1 can match.
                drTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Select(strColumn & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1")
                If drTrackableItem.Length > 0 Then
                    ' The stock-age check runs only when validation is requested, no override has
                    ' yet been granted on this form, and system setting 98 exists.
                    If bEnableUserRightValidation = True AndAlso Not bVerifiedUserRights AndAlso Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                        mintMaxStockAgeValue = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value"), Integer)
                        ' A maximum of zero or less turns the age check off.
                        If mintMaxStockAgeValue > 0 Then
                            iStockAgeValue = 0
                            Dim dr() As DataRow = drTrackableItem
                            For Each drRow In dr
                                ' Option Compare Text makes this match ignore case. The age of the
                                ' first matching row is used, and it stays 0 if none matches.
                                If drRow(strColumn).ToString = sValue Then
                                    iStockAgeValue = drRow("StockAgeValue")
                                    Exit For
                                End If
                            Next

                            ' For example, with a maximum of 90 an item aged 120 needs the
                            ' OverrideMaxStockAge right, while an item aged 90 passes.
                            If iStockAgeValue > mintMaxStockAgeValue Then
                                If Not frmUserRightsValidate.VerifyUserRight(UserRightEnumeration.OverrideMaxStockAge, UserRightOptionEnumeration.Enable, cSession.LogedInEmployeeID, True) Then
                                    objCurrentProduct.pProductID = -1
                                    Return objCurrentProduct
                                Else
                                    ' Once granted, the override is remembered in
                                    ' bVerifiedUserRights and later scans skip the age check.
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If
                    ' The first column with any match ends the search, so columns earlier in
                    ' ColumArray take priority.
                    Exit For
                End If
            Next

            ' drTrackableItem still holds the last Select result, so it is empty here only when no
            ' column matched.
            If drTrackableItem.Length > 0 Then

                ' The product type is found through two cached lookups, from product to class and
                ' from class to type.
                intProductClassID = dtProduct.Select("ProductID=" & drTrackableItem(0).Item("ProductID"))(0).Item("ProductClassID")
                intProductTypeID = dtProductClass.Select("ProductClassID=" & intProductClassID)(0).Item("ProductTypeID")

                ' Items are checked against the connection definition only when
                ' iConnectionDefinitionID is positive.
                If iConnectionDefinitionID > 0 Then

                    ' The parent row is reached through the temporary relation added above.
                    drParentRow = drTrackableItem(0).GetParentRow("Product_TrackableItem")
                    drConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductClassID=" & drParentRow("ProductClassID"))
                    ' GetRestrictedSupplier gives the supplier to use for this item, and 0 means
                    ' none.
                    intSupplierID = GetRestrictedSupplier(drTrackableItem(0)("ProductID"), maxPrice, drTrackableItem(0)("TrackableItemID"), 0D)

                    ' Check if restricted
                    drConnectionDefinitionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & intProductTypeID)

                    ' A SupplierID on the component for this product type restricts the connection
                    ' to that supplier.
                    If Not IsDBNull(drConnectionDefinitionComponent(0)("SupplierID")) Then

                        ' A mismatch leaves through Exit Function, so the caller gets the default
                        ' Product.
                        If intSupplierID <> drTrackableItem(0)("SupplierID") Then
                            '' Rejecting serial as it does not correspond to the restricted supplier for the connection
                            Exit Function
                        End If
                    End If

                    ' If the item's product class is not listed for the definition, no branch
                    ' returns and the function also yields the default Product.
                    If drConnectionDefinitionComponentProductClass.Length > 0 Then

                        If intSupplierID = 0 Then
                            Return Nothing
                        Else
                            ' The -1 arguments are passed to AddTrackableItem in place of explicit
                            ' price values.
                            Return AddTrackableItem(drTrackableItem(0)("TrackableItemID"), intSupplierID, -1D, -1D, -1D, -1D, -1D, -1D, -1, -1D)
                        End If
                    End If
                Else
                    ' Without a connection definition, the item's own supplier from the cache row
                    ' is used.
                    Return AddTrackableItem(drTrackableItem(0)("TrackableItemID"), drTrackableItem(0)("SupplierID"), -1D, -1D, -1D, -1D, -1D, -1D, -1, -1D)

                End If
            Else

                Return Nothing
            End If


        Catch ex As Exception
            ' The error is shown and the default Product is returned. The Finally block still
            ' runs.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' now remove all the relationship created 
            If cSession.dsCache.Relations.Contains("Product_TrackableItem") Then
                ' The relation is removed on every exit path so that the next call can add it
                ' again without a duplicate-name error.
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If

        End Try

    End Function

End Class
