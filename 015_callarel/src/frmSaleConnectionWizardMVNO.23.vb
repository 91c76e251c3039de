' Sends the results of a mobile network credit check to a web service and shows them in the sale
' wizard. SaveNetworkIntegTransaction and SaveNetworkIntegCreditCheck each build a one-table,
' one-row DataSet and pass it to oWS with the session dealer code. SetCreditCheckresults picks a
' branch on the result's ErrorCode and sets the credit controls, the status combo and the form
' flags mboolCreditCheckSucsess and mboolWaitResponse, which other code can read.
' PrepareAddressTable turns a list of Address objects into rows for display, and GetTitle maps
' title text to TitleType. With Option Compare Text, string comparisons here ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Network Integration Methods"
    ''' <summary>
    ''' Records one vendor transaction row, filling customer, network and sale-order values from the
    ''' form fields iNetworkID, iCustomerID and iSaleOrderID. It returns True only when the service
    ''' hands back an ID greater than zero. An ID of zero or less gives False. Any exception,
    ''' including a parse failure, shows a message box and also gives False.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal strTransactionID As String) As Boolean
        Try
            Dim ds As New DataSet
            ds.Tables.Add(New DataTable("tblNetworkIntegTransaction"))

            ' The ten columns are added in the order the row below fills them. A row value can
            ' only be assigned to a column that already exists in the table, so this setup has to
            ' come first.
            Dim dc As New DataColumn
            dc = New DataColumn("NetworkTrasactionID")
            dc.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc)

            Dim dc1 As New DataColumn
            dc1 = New DataColumn("VendorTransactionID")
            dc1.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc1)

            Dim dc2 As New DataColumn
            dc2 = New DataColumn("NetworkID")
            dc2.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc2)

            Dim dc3 As New DataColumn
            dc3 = New DataColumn("TransactionType")
            dc3.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc3)
            Dim dc4 As New DataColumn
            dc4 = New DataColumn("CustomerID")
            dc4.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc4)

            Dim dc5 As New DataColumn
            dc5 = New DataColumn("ConnectionID")
            dc5.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc5)

            Dim dc6 As New DataColumn
            dc6 = New DataColumn("NetworkStatus")
            dc6.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc6)

            Dim dc7 As New DataColumn
            dc7 = New DataColumn("LastUpdatedBy")
            dc7.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc7)

            Dim dc8 As New DataColumn
            dc8 = New DataColumn("SaleOrderID")
            dc8.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc8)

            Dim dc9 As New DataColumn
            dc9 = New DataColumn("PhoneNumber")
            dc9.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegTransaction").Columns.Add(dc9)

            Dim dr As DataRow
            dr = ds.Tables(0).NewRow

            ' ConnectionID and PhoneNumber are never assigned, so they go to the service as
            ' DBNull. TransactionType is always 1.
            dr("NetworkTrasactionID") = -1
            dr("VendorTransactionID") = strTransactionID
            dr("TransactionType") = 1

            dr("NetworkID") = iNetworkID
            dr("CustomerID") = iCustomerID


            ' The error code is turned into text and then parsed back. If that text were not
            ' numeric, Integer.Parse would throw a FormatException, and the Catch below would
            ' report it.
            dr("NetworkStatus") = Integer.Parse(result.ErrorCode.ToString)

            dr("LastUpdatedBy") = cSession.LogedInEmployeeID
            dr("SaleOrderID") = iSaleOrderID
            ds.Tables(0).Rows.Add(dr)
            Dim intID As Integer
            If ds.Tables(0) IsNot Nothing Then
                ' The service result is the only success test. The row has already been added, so
                ' the DataSet always has one row when it is sent.
                intID = oWS.SaveNetworkIntegTransaction(ds, cSession.DealerCode)
                If intID > 0 Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a three-column table with AddID, Address and AddressKey. AddID is a running index
    ''' from 0, so skipped Nothing entries leave no gaps: for [a, Nothing, b], a gets 0 and b gets
    ''' 1. An empty list returns an empty table that still has its columns.
    ''' </summary>
    Private Function PrepareAddressTable(ListAddress As List(Of Address)) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("AddID", GetType(Integer))
        dt.Columns.Add("Address", GetType(String))
        dt.Columns.Add("AddressKey", GetType(String))
        Dim strAddress As String = ""
        Dim idx As Integer = 0
        For Each add As Address In ListAddress
            If Not add Is Nothing Then
                ' The buffer is reset for each address so text from the previous one does not
                ' carry over.
                strAddress = ""

                ' HouseName and AddressLine1 are the only parts that check whether the buffer is
                ' still empty. Every later part is added with a leading comma.
                If Not IsNullOrEmpty(add.HouseName) Then
                    strAddress = add.HouseName
                End If
                If Not IsNullOrEmpty(add.AddressLine1) Then
                    If strAddress = "" Then
                        strAddress = add.AddressLine1
                    Else
                        ' For example, HouseName "Flat 2", AddressLine1 "Main Road" and City
                        ' "Townsville", with every other part empty, give "Flat 2,Main
                        ' Road,Townsville".
                        strAddress = strAddress + "," + add.AddressLine1
                    End If
                End If
                If Not IsNullOrEmpty(add.AddressLine2) Then
                    strAddress = strAddress + "," + add.AddressLine2
                End If
                If Not IsNullOrEmpty(add.AddressLine3) Then
                    strAddress = strAddress + "," + add.AddressLine3
                End If

                If Not IsNullOrEmpty(add.AddressLine4) Then
                    strAddress = strAddress + "," + add.AddressLine4
                End If
                If Not IsNullOrEmpty(add.AddressLine5) Then
                    strAddress = strAddress + "," + add.AddressLine5
                End If

                If Not IsNullOrEmpty(add.City) Then
                    strAddress = strAddress + "," + add.City
                End If
                If Not IsNullOrEmpty(add.State) Then
                    strAddress = strAddress + "," + add.State
                End If
                If Not IsNullOrEmpty(add.PostCode) Then
                    strAddress = strAddress + "," + add.PostCode
                End If
                If Not IsNullOrEmpty(add.Country) Then
                    strAddress = strAddress + "," + add.Country
                End If

                ' The key is copied unchanged, so the index and the key stay paired for each
                ' displayed address.
                dt.Rows.Add(idx, strAddress, add.AddressKey)
                idx = idx + 1
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Maps title text to a TitleType through integer literals. Empty or unrecognised text gives 0.
    ''' The numbers are not in list order: Rev is 7 and Prof is 8.
    ''' </summary>
    Private Function GetTitle(ByVal strTitle As String) As Calritro.View.Common.wsNetworkIntegration.TitleType
        Select Case strTitle
            Case Is = ""
                Return 0
            ' Because of Option Compare Text, mixed-case input such as "mr" or "mR" also matches
            ' these cases, not just the two spellings listed.
            Case Is = "Mr", "MR"
                Return 1
            Case Is = "Mister", "MISTER"
                Return 1
            Case Is = "Mrs", "MRS"
                Return 2
            Case Is = "Miss", "MISS"
                Return 3
            Case Is = "Dr", "DR", "Doctor", "DOCTOR"
                Return 4
            Case Is = "Ms", "MS"
                Return 5
            Case Is = "Lady", "LADY"
                Return 6
            Case Is = "Prof", "PROF", "Professor", "PROFESSOR"
                Return 8
            Case Is = "Rev", "REV", "Reverend", "REVEREND"
                Return 7
            Case Is = "Sir", "SIR"
                Return 9
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Shows a credit-check result on the form. ErrorCode 1 is approved (status index 1). Codes 4
    ''' and 5 go to index 3. Codes 6 and 7 go to index 2 and set mboolWaitResponse True. Code 3 goes
    ''' to index 4 and is marked unsuccessful. Any other code goes to index 5, is unsuccessful and
    ''' waits. Every branch except code 3 reads BusinessObjectList(0) without checking the list, so
    ''' the list needs at least one element.
    ''' </summary>
    Private Sub SetCreditCheckresults(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo)
        ' Controls are first set with True. Every branch below then calls
        ' EnableDisableCreditControls(False) after filling its fields.
        EnableDisableCreditControls(True)
        ' strVendorTransactionID is a form field that must be set before this runs. The box is
        ' made read-only here, and only the ErrorCode 3 branch makes it editable again.
        txtAgreementReferenceNo.Text = strVendorTransactionID
        txtAgreementReferenceNo.ReadOnly = True
        txtNumberOfConnectionsRequired.Enabled = False
        Dim dblCreditLimit As Decimal
        ' Only this branch formats the deposit with "#,##0.00", so 1500 shows as "1,500.00". The
        ' other branches use plain ToString and would show "1500".
        If result.ErrorCode = 1 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 1
            txtCreditLimt.Text = ""
            txtMaxhandset.Text = ""
            txtreason.Text = ""
            chkRomingAuth.Checked = False
            txtNotes.Text = ""
            ' Reason and notes are cleared first. If CreditCheck is Nothing, they stay blank
            ' instead of keeping text from an earlier check.
            If Not result.BusinessObjectList(0) Is Nothing Then


                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString("#,##0.00")
                    txtreason.Text = result.BusinessObjectList(0).CreditCheck.Reason
                    ' The notes box is filled with CreditClass, not with a notes value.
                    txtNotes.Text = result.BusinessObjectList(0).CreditCheck.CreditClass
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If


                End If
            End If
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
            ' This is the only branch that disables the manual check option, so that option stays
            ' available after any non-approved code.
            chkManualCreditCheckWithoutConnect.Enabled = False
        ElseIf result.ErrorCode = 4 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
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
        ElseIf result.ErrorCode = 5 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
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
        ElseIf result.ErrorCode = 6 Then 'pending
            ' The progress flag is set both before and after the fields are filled. It is already
            ' True whichever way the nested checks go.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        ElseIf result.ErrorCode = 7 Then
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        ElseIf result.ErrorCode = 3 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            mstrNetworkSaleID = ""
            mCommon.gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
        Else
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    txtDepAmt.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.DepositReference Is Nothing Then
                        DepRef.Text = result.BusinessObjectList(0).CreditCheck.DepositReference.ToString
                    End If
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        End If
    End Sub

    ''' <summary>
    ''' Saves one credit-check row and returns the integer the service gives back.
    ''' NetworkIntegCreditCheckID is written into the row as passed in. If an exception is caught,
    ''' the function ends without a Return, so it yields the Integer default of 0.
    ''' </summary>
    Private Function SaveNetworkIntegCreditCheck(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal NetworkIntegCreditCheckID As Integer) As Integer
        Try

            Dim ds As New DataSet
            ds.Tables.Add(New DataTable("tblNetworkIntegCreditCheck"))

            Dim dcNetworkIntegCreditCheckID As New DataColumn
            dcNetworkIntegCreditCheckID = New DataColumn("NetworkIntegCreditCheckID")
            dcNetworkIntegCreditCheckID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkIntegCreditCheckID)


            Dim dcCustomerID As New DataColumn
            dcCustomerID = New DataColumn("CustomerID")
            dcCustomerID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcCustomerID)

            Dim dcNetworkID As New DataColumn
            dcNetworkID = New DataColumn("NetworkID")
            dcNetworkID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkID)

            Dim dcNetworkVendorTransactionID As New DataColumn
            dcNetworkVendorTransactionID = New DataColumn("NetworkVendorTransactionID")
            dcNetworkVendorTransactionID.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkVendorTransactionID)

            Dim dcStatus As New DataColumn
            dcStatus = New DataColumn("Status")
            dcStatus.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcStatus)

            Dim dcCreditClass As New DataColumn
            dcCreditClass = New DataColumn("CreditClass")
            dcCreditClass.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcCreditClass)

            Dim dcDepositAmount As New DataColumn
            dcDepositAmount = New DataColumn("DepositAmount")
            dcDepositAmount.DataType = System.Type.GetType("System.Decimal")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcDepositAmount)
            Dim dcLastUpdatedBy As New DataColumn
            dcLastUpdatedBy = New DataColumn("LastUpdatedBy")
            dcLastUpdatedBy.DataType = System.Type.GetType("System.Int32")


            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcLastUpdatedBy)
            Dim dcConnectionsRequested As New DataColumn
            dcConnectionsRequested = New DataColumn("ConnectionsRequested")
            dcConnectionsRequested.DataType = System.Type.GetType("System.Int32")


            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcConnectionsRequested)

            Dim dcProofID As New DataColumn
            dcProofID = New DataColumn("ProofID")
            dcProofID.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcProofID)

            Dim dr As DataRow
            dr = ds.Tables(0).NewRow

            dr("NetworkIntegCreditCheckID") = NetworkIntegCreditCheckID
            dr("CustomerID") = iCustomerID
            ' The network is hard-coded as 5 here, unlike SaveNetworkIntegTransaction, which uses
            ' iNetworkID.
            dr("NetworkID") = 5
            dr("NetworkVendorTransactionID") = result.BusinessObjectList(0).ExternalTransactionID
            dr("Status") = CInt(result.BusinessObjectList(0).ConnectionStatus)
            ' Without a CreditCheck, CreditClass and DepositAmount are left as DBNull.
            If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                dr("CreditClass") = result.BusinessObjectList(0).CreditCheck.CreditClass
                dr("DepositAmount") = result.BusinessObjectList(0).CreditCheck.DepositAmount
            End If
            dr("LastUpdatedBy") = cSession.LogedInEmployeeID
            ' A blank box counts as 0 connections. "3" gives 3, and "  " gives 0. Non-numeric text
            ' makes Integer.Parse throw, which ends in the message box and a 0 result.
            Dim intCount As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim() = "", 0, txtNumberOfConnectionsRequired.Text))
            dr("ConnectionsRequested") = intCount
            Dim strProofID As String = ""
            ' ProofID is written only when the result has at least one applicant proof. Otherwise
            ' it stays DBNull.
            If Not result Is Nothing AndAlso Not result.BusinessObjectList Is Nothing AndAlso result.BusinessObjectList.Length > 0 AndAlso Not result.BusinessObjectList(0).Applicant Is Nothing AndAlso Not result.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso result.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                For Each prf As CustomerProof In result.BusinessObjectList(0).Applicant.Proofs
                    ' Each proof adds "," + ID + "|" + type. Two proofs give
                    ' ",id1|type1,id2|type2", which starts with a comma.
                    strProofID = strProofID & "," & prf.ProofID & "|" & prf.ProofType
                Next
                dr("ProofID") = strProofID
            End If
            ds.Tables(0).Rows.Add(dr)
            ' The service result is returned unchanged. This method does not treat any value as
            ' success or failure.
            Return oWS.NetworkIntegrationCreditCheckSave(ds, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
#End Region


End Class
