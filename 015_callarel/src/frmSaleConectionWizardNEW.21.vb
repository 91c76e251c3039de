' This part of the sale connection wizard form turns an out-of-contract credit check result from
' the network integration service into screen state, and saves transaction and credit-check
' records back through the web service object oWS. SetCreditCheckresults reads result.ErrorCode
' and the first entry of BusinessObjectList, fills the deposit and reference fields, and sets the
' form flags mboolCreditCheckSucsess and mboolWaitResponse and the shared flag
' mCommon.gbAbortPregressThread. SaveNetworkIntegTransaction and SaveNetworkIntegCreditCheck each
' build a one-row DataSet with a fixed column layout and send it with cSession.DealerCode.
' PrepareAddressTable and GetTitle convert service address lists and title text into a bindable
' table and the service's TitleType enum. Option Compare Text makes every string comparison in the
' file case-insensitive, including the Select Case in GetTitle and the empty-string checks.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Salestar.Reports
Imports BarTender.Engine
Imports BelraTix
Imports BarTender
Imports Salestar.Vas.TagSystem
Imports Calritro.View.UserControls
Imports callarel.Salestar.Vas.TagSystem
Imports Salestar.PDFGenarator
Imports Calritro.View.Common.wsNetworkIntegration

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Network Integration Function"

    ''' <summary>
    ''' Builds a ten-column table named tblNetworkIntegTransaction, adds one row, and sends it with
    ''' the dealer code to oWS.SaveNetworkIntegTransaction. It returns True only when the service
    ''' returns a number above zero. A zero or negative result returns False. Any exception is shown
    ''' in an information box and also returns False, so callers see a failed save and a thrown
    ''' error the same way.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal strTransactionID As String) As Boolean
        Try
            Dim dsNetworkIntegTransaction As New DataSet
            ' The table is reached by name while columns are added, but by index 0 when the row is
            ' built. Both refer to the same table because it is the only one in the DataSet.
            dsNetworkIntegTransaction.Tables.Add(New DataTable("tblNetworkIntegTransaction"))
            Dim col As DataColumn
            col = New DataColumn("NetworkTrasactionID")
            col.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(col)
            Dim colVendorTransactionID As DataColumn
            colVendorTransactionID = New DataColumn("VendorTransactionID")
            colVendorTransactionID.DataType = System.Type.GetType("System.String")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colVendorTransactionID)
            Dim colNetworkID As DataColumn
            colNetworkID = New DataColumn("NetworkID")
            colNetworkID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colNetworkID)
            Dim colTransactionType As DataColumn
            colTransactionType = New DataColumn("TransactionType")
            colTransactionType.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colTransactionType)
            Dim colCustomerID As DataColumn
            colCustomerID = New DataColumn("CustomerID")
            colCustomerID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colCustomerID)
            Dim colConnectionID As DataColumn
            colConnectionID = New DataColumn("ConnectionID")
            colConnectionID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colConnectionID)
            Dim colVendorNetworkStatus As DataColumn
            colVendorNetworkStatus = New DataColumn("NetworkStatus")
            colVendorNetworkStatus.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colVendorNetworkStatus)
            Dim colLastUpdatedBy As DataColumn
            colLastUpdatedBy = New DataColumn("LastUpdatedBy")
            colLastUpdatedBy.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colLastUpdatedBy)
            Dim colSaleOrderID As DataColumn
            colSaleOrderID = New DataColumn("SaleOrderID")
            colSaleOrderID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colSaleOrderID)
            Dim colPhnNumber As DataColumn
            colPhnNumber = New DataColumn("PhoneNumber")
            colPhnNumber.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(colPhnNumber)

            Dim workrow As DataRow
            Dim intResult As Integer
            ' The row fills eight of the ten columns. ConnectionID and PhoneNumber are never
            ' assigned, so they stay DBNull in the DataSet sent to the service.
            workrow = dsNetworkIntegTransaction.Tables(0).NewRow()
            ' The service receives -1 in NetworkTrasactionID rather than an existing ID.
            ' TransactionType is always 1 from this method.
            workrow("NetworkTrasactionID") = -1
            workrow("VendorTransactionID") = strTransactionID
            workrow("TransactionType") = 1
            ' iNetworkID, iCustomerID and iSaleOrderID are form fields. They must already be set
            ' by the wizard before this is called, or the row carries their default of zero.
            workrow("NetworkID") = iNetworkID
            workrow("CustomerID") = iCustomerID
            ' Stores the numeric value of the service's ErrorNumber enum, so the saved status
            ' follows that enum's underlying numbers.
            workrow("NetworkStatus") = CInt(result.ErrorCode)
            workrow("LastUpdatedBy") = cSession.LogedInEmployeeID
            workrow("SaleOrderID") = iSaleOrderID
            dsNetworkIntegTransaction.Tables(0).Rows.Add(workrow)

            If dsNetworkIntegTransaction.Tables(0) IsNot Nothing Then
                intResult = oWS.SaveNetworkIntegTransaction(dsNetworkIntegTransaction, cSession.DealerCode)
                If intResult > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception
            ' The error is reported to the user and swallowed here. Nothing is rethrown to the
            ' caller.
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flattens each non-Nothing address into one comma-joined line. It returns a table with AddID
    ''' (a running index), Address (the joined text) and AddressKey (copied from the service
    ''' object), so a selected row can be mapped back to the service's key. The parts are joined in
    ''' a fixed order: house name, five address lines, city, state, postcode and country. Empty or
    ''' Nothing parts are skipped. ListAddress itself must not be Nothing, because For Each over
    ''' Nothing throws and this method has no Try. An empty list returns an empty three-column
    ''' table.
    ''' </summary>
    Private Function PrepareAddressTable(ByVal ListAddress As List(Of Calritro.View.Common.wsNetworkIntegration.Address)) As DataTable
        Dim addressTable As DataTable = New DataTable
        addressTable.Columns.Add("AddID", System.Type.GetType("System.Int32"))
        addressTable.Columns.Add("Address", System.Type.GetType("System.String"))
        addressTable.Columns.Add("AddressKey", System.Type.GetType("System.String"))
        Dim intAddressIndex As Integer
        Dim strAddressValue As String = ""

        intAddressIndex = 0
        ' Nothing entries are skipped without consuming an index. For example, with entries [A,
        ' Nothing, B], A gets AddID 0 and B gets AddID 1.
        For Each objAddress As Calritro.View.Common.wsNetworkIntegration.Address In ListAddress
            If Not objAddress Is Nothing Then
                strAddressValue = ""
                If Not IsNullOrEmpty(objAddress.HouseName) Then
                    strAddressValue = objAddress.HouseName
                End If
                If Not IsNullOrEmpty(objAddress.AddressLine1) Then
                    ' Only the house name and AddressLine1 check for an empty prefix before
                    ' joining. Every later part is appended with a leading comma. If HouseName and
                    ' AddressLine1 are both empty and AddressLine2 is "Flat 2", the value starts
                    ' ",Flat 2". If HouseName is "12", AddressLine1 is "High St" and City is
                    ' "Leeds", the value is "12,High St,Leeds".
                    If strAddressValue = "" Then
                        strAddressValue = objAddress.AddressLine1
                    Else
                        strAddressValue = strAddressValue + "," + objAddress.AddressLine1
                    End If
                End If
                If Not IsNullOrEmpty(objAddress.AddressLine2) Then
                    strAddressValue = strAddressValue + "," + objAddress.AddressLine2
                End If
                If Not IsNullOrEmpty(objAddress.AddressLine3) Then
                    strAddressValue = strAddressValue + "," + objAddress.AddressLine3
                End If
                If Not IsNullOrEmpty(objAddress.AddressLine4) Then
                    strAddressValue = strAddressValue + "," + objAddress.AddressLine4
                End If
                If Not IsNullOrEmpty(objAddress.AddressLine5) Then
                    strAddressValue = strAddressValue + "," + objAddress.AddressLine5
                End If
                If Not IsNullOrEmpty(objAddress.City) Then
                    strAddressValue = strAddressValue + "," + objAddress.City
                End If
                If Not IsNullOrEmpty(objAddress.State) Then
                    strAddressValue = strAddressValue + "," + objAddress.State
                End If
                If Not IsNullOrEmpty(objAddress.PostCode) Then
                    strAddressValue = strAddressValue + "," + objAddress.PostCode
                End If
                If Not IsNullOrEmpty(objAddress.Country) Then
                    strAddressValue = strAddressValue + "," + objAddress.Country
                End If

                ' Rows.Add takes values in column order: index, joined text, key.
                addressTable.Rows.Add(intAddressIndex, strAddressValue, objAddress.AddressKey)
                intAddressIndex = intAddressIndex + 1
            End If
        Next
        Return addressTable
    End Function

    ''' <summary>
    ''' Maps free-text titles onto the service's TitleType. Because Option Compare Text is on, each
    ''' Case matches without regard to case, so "mr" and "mR" also map to Mr, and the upper-case
    ''' labels add no extra matches. Variants with punctuation, such as "Mr.", fall to Case Else.
    ''' Both an empty string and a Nothing argument give NotSet, since VB treats Nothing as equal to
    ''' "".
    ''' </summary>
    Private Function GetTitle(ByVal strTitle As String) As Calritro.View.Common.wsNetworkIntegration.TitleType

        Select Case strTitle
            Case ""
                Return wsNetworkIntegration.TitleType.NotSet
            Case "Mr", "MR"
                Return wsNetworkIntegration.TitleType.Mr
            ' "Mister" is folded into the same Mr value, so the service cannot tell it apart from
            ' "Mr".
            Case "Mister", "MISTER"
                Return wsNetworkIntegration.TitleType.Mr
            Case "Mrs", "MRS"
                Return wsNetworkIntegration.TitleType.Mrs
            Case "Miss", "MISS"
                Return wsNetworkIntegration.TitleType.Miss
            Case "Dr", "DR", "Doctor", "DOCTOR"
                Return wsNetworkIntegration.TitleType.Dr
            Case "Ms", "MS"
                Return wsNetworkIntegration.TitleType.Ms
            Case "Lady", "LADY"
                Return wsNetworkIntegration.TitleType.Lady
            Case "Prof", "PROF", "Professor", "PROFESSOR"
                Return wsNetworkIntegration.TitleType.Prof
            Case "Rev", "REV", "Reverend", "REVEREND"
                Return wsNetworkIntegration.TitleType.Rev
            Case "Sir", "SIR"
                Return wsNetworkIntegration.TitleType.Sir
            Case Else
                Return wsNetworkIntegration.TitleType.NotSet
        End Select
    End Function

    ''' <summary>
    ''' Applies a credit check result to the form. Each branch sets the status combo, the wait flag
    ''' mboolWaitResponse and the success flag mboolCreditCheckSucsess. NoError gives Activated,
    ''' success and no wait. NoMatch and RoamingStatusRequired give Refered, success and no wait.
    ''' Both payment-proof codes give Waiting, success and waiting. CreditCheckFailed gives Denied
    ''' with no success. Any other code gives combo index 5, no success and waiting. Every branch
    ''' except CreditCheckFailed reads result.BusinessObjectList(0) without checking the length, so
    ''' the list must have at least one element for those codes.
    ''' </summary>
    Private Sub SetCreditCheckresults(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo)
        ' Credit controls are enabled at the start, and each branch later calls
        ' EnableDisableCreditControls(False). The order matters: the agreement reference and
        ' connections box are locked first, and only the CreditCheckFailed branch unlocks the
        ' reference again.
        EnableDisableCreditControls(True)
        txtAgreementReferenceNo.Text = strVendorTransactionID
        txtAgreementReferenceNo.ReadOnly = True
        txtNumberOfConnectionsRequired.Enabled = False

        ' The success path clears limit, handset, reason, roaming and notes first, then refills
        ' reason and notes from the credit check. The fields that have no value in the result stay
        ' blank instead of keeping text from an earlier check.
        If result.ErrorCode = wsNetworkIntegration.ErrorNumber.NoError Then
            cmbCreditStatus.Enabled = True
            ' SelectedIndex is set from the enum value, so the order of items in cmbCreditStatus
            ' must match enumEnrollmentStatus.
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Activated 'Customer got approved so class would Activated
            txtCreditLimt.Text = ""
            txtMaxhandset.Text = ""
            txtreason.Text = ""
            chkRomingAuth.Checked = False
            txtNotes.Text = ""

            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    ' Only this branch formats the deposit as "#,##0.00", so 1234.5 shows as
                    ' "1,234.50". The other branches use plain ToString and would show "1234.5".
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString("#,##0.00")
                    txtreason.Text = result.BusinessObjectList(0).CreditCheck.Reason
                    ' The credit class is shown in the notes box, not in a field of its own.
                    txtNotes.Text = result.BusinessObjectList(0).CreditCheck.CreditClass

                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
                    End If
                End If
            End If
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
            ' The manual credit check option is disabled only on a clean approval. Every other
            ' outcome leaves it as it was.
            chkManualCreditCheckWithoutConnect.Enabled = False
        ElseIf result.ErrorCode = wsNetworkIntegration.ErrorNumber.NoMatch Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Refered
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString()

                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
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
        ElseIf result.ErrorCode = wsNetworkIntegration.ErrorNumber.RoamingStatusRequired Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Refered
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString()
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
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
        ElseIf result.ErrorCode = wsNetworkIntegration.ErrorNumber.APaymentProofNotValid Then
            ' Both payment-proof codes set gbAbortPregressThread before and after copying the
            ' deposit data. Both leave mboolWaitResponse True while still counting the check as a
            ' success. Unlike the approval and referral branches, they do not disable
            ' btnCreditCheck.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Waiting
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True

            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString()
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
                    End If
                End If
            End If

            mCommon.gbAbortPregressThread = True
        ElseIf result.ErrorCode = wsNetworkIntegration.ErrorNumber.APaymentProofValid Then
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Waiting
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True

            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString()
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
                    End If
                End If
            End If

            mCommon.gbAbortPregressThread = True

        ElseIf result.ErrorCode = wsNetworkIntegration.ErrorNumber.CreditCheckFailed Then
            'Credit Check Failed
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = enumEnrollmentStatus.Denied
            ' A denial reads nothing from BusinessObjectList. It clears mstrNetworkSaleID and
            ' makes the agreement reference editable again, which no other branch does.
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            mstrNetworkSaleID = ""
            mCommon.gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
        Else
            ' Any error code not handled above selects combo index 5 directly, not through the
            ' enum. It still copies the deposit and references when a credit check object is
            ' present.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5
            mboolWaitResponse = True
            EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False

            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString()
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString()
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString()
                    End If
                End If
            End If

            mCommon.gbAbortPregressThread = True
        End If
    End Sub

#Region "Private Functions"

    ''' <summary>
    ''' Builds a one-row, ten-column table named tblNetworkIntegCreditCheck from the first business
    ''' object and sends it with the dealer code to oWS.NetworkIntegrationCreditCheckSave. The
    ''' service's integer is returned unchanged. If any step throws, for example an empty
    ''' BusinessObjectList or non-numeric text in the connections box, an error box is shown and the
    ''' function falls through to its end. That returns the Integer default of 0 to the caller.
    ''' </summary>
    Private Function SaveNetworkIntegCreditCheck(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal NetworkIntegCreditCheckID As Integer) As Integer
        Try
            Dim dsNetworkIntegCreditCheck As New DataSet
            dsNetworkIntegCreditCheck.Tables.Add(New DataTable("tblNetworkIntegCreditCheck"))

            Dim col As DataColumn
            col = New DataColumn("NetworkIntegCreditCheckID")
            col.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(col)

            Dim colCustomerID As DataColumn
            colCustomerID = New DataColumn("CustomerID")
            colCustomerID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colCustomerID)

            'Network ID
            Dim colNetworkID As DataColumn
            colNetworkID = New DataColumn("NetworkID")
            colNetworkID.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colNetworkID)

            'TransactionID
            Dim colNetworkVendorTransactionID As DataColumn
            colNetworkVendorTransactionID = New DataColumn("NetworkVendorTransactionID")
            colNetworkVendorTransactionID.DataType = System.Type.GetType("System.String")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colNetworkVendorTransactionID)

            'Status
            Dim colStatus As DataColumn
            colStatus = New DataColumn("Status")
            colStatus.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colStatus)

            'Credit Class
            Dim colCreditClass As DataColumn
            colCreditClass = New DataColumn("CreditClass")
            colCreditClass.DataType = System.Type.GetType("System.String")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colCreditClass)

            'Deposit Amount
            Dim colCreditLimit As DataColumn
            colCreditLimit = New DataColumn("DepositAmount")
            colCreditLimit.DataType = System.Type.GetType("System.Decimal")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colCreditLimit)

            Dim colLastUpdatedBy As DataColumn
            colLastUpdatedBy = New DataColumn("LastUpdatedBy")
            colLastUpdatedBy.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colLastUpdatedBy)

            Dim colConnectionsRequest As DataColumn
            colConnectionsRequest = New DataColumn("ConnectionsRequested")
            colConnectionsRequest.DataType = System.Type.GetType("System.Int32")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colConnectionsRequest)

            Dim colProofID As DataColumn
            colProofID = New DataColumn("ProofID")
            colProofID.DataType = System.Type.GetType("System.String")
            dsNetworkIntegCreditCheck.Tables("tblNetworkIntegCreditCheck").Columns.Add(colProofID)

            Dim workrow As DataRow
            workrow = dsNetworkIntegCreditCheck.Tables(0).NewRow()
            ' The ID comes from the caller, so the same method writes whatever ID value the caller
            ' supplies.
            workrow("NetworkIntegCreditCheckID") = NetworkIntegCreditCheckID
            workrow("CustomerID") = iCustomerID
            ' NetworkID is written as a fixed literal 5 here, unlike SaveNetworkIntegTransaction,
            ' which uses the iNetworkID field.
            workrow("NetworkID") = 5
            ' BusinessObjectList(0) is read here without the guards used further down. An empty or
            ' Nothing list throws at this point and ends in the Catch.
            workrow("NetworkVendorTransactionID") = result.BusinessObjectList(0).ExternalTransactionID
            workrow("Status") = CInt(result.BusinessObjectList(0).ConnectionStatus)

            ' When the result has no CreditCheck, CreditClass and DepositAmount stay DBNull.
            If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                workrow("CreditClass") = result.BusinessObjectList(0).CreditCheck.CreditClass
                workrow("DepositAmount") = result.BusinessObjectList(0).CreditCheck.DepositAmount
            End If

            workrow("LastUpdatedBy") = cSession.LogedInEmployeeID
            Dim CustomerProofID As Integer
            ' A blank or whitespace-only box gives 0. Any other text is parsed as a whole number,
            ' so "3" gives 3 and "three" throws a FormatException. IIf evaluates both of its
            ' branches before choosing one.
            CustomerProofID = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim = "", 0, txtNumberOfConnectionsRequired.Text))
            workrow("ConnectionsRequested") = CustomerProofID

            Dim strProofID As String = ""
            ' Each link of the chain is checked so that a missing applicant or empty proof list
            ' simply leaves ProofID as DBNull rather than throwing.
            If Not result Is Nothing AndAlso result.BusinessObjectList IsNot Nothing AndAlso result.BusinessObjectList.Length > 0 AndAlso result.BusinessObjectList(0).Applicant IsNot Nothing AndAlso result.BusinessObjectList(0).Applicant.Proofs IsNot Nothing AndAlso result.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                Dim proof As wsNetworkIntegration.CustomerProof
                For Each proof In result.BusinessObjectList(0).Applicant.Proofs
                    ' Each proof adds a comma, then its ID, a bar and its type. The string
                    ' therefore always starts with a comma: proofs (A1, Passport) and (B2, Bill)
                    ' give ",A1|Passport,B2|Bill".
                    strProofID = strProofID & "," & proof.ProofID & "|" & proof.ProofType
                Next
                workrow("ProofID") = strProofID
            End If

            dsNetworkIntegCreditCheck.Tables(0).Rows.Add(workrow)
            ' The row must be added to the table before the call, or the service would receive an
            ' empty table.
            Return oWS.NetworkIntegrationCreditCheckSave(dsNetworkIntegCreditCheck, cSession.DealerCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#End Region

End Class
