' Handlers and loaders for the commission payment form that load one connection's details from the
' oWS web service into form-level datasets and show them in the form's controls.
' LoadConnectionDetail rebuilds the connection, payment-element and commission datasets, then
' calls ShowConnectionDetail to fill the fields and LoadStatMent to fill the statement reference
' list, in that order. The button handlers open child dialogs owned by this form, add a user and
' time stamp to the statement note, or mark the current connection and then refresh its row in
' mdsReconciliation. Option Compare Text makes string comparisons here, such as the channel check,
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Partial Public Class frmCommissionPayment
    Inherits frmBase


#Region "Browse Connection / Sale Order"

    ''' <summary>
    ''' Opens the statement dialog modally with this form as owner and Screen set to 4, and disposes
    ''' it once it closes.
    ''' </summary>
    Private Sub btnNewStatement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewStatement.Click
        Try
            Dim frm As New frmCommissionStatement
            frm.SalestarOwner = Me
            frm.Screen = 4
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Appends "by &lt;user&gt; on &lt;date time&gt;" to the note on a new line, or uses it alone
    ''' when the note is empty; the "hh" pattern gives a 12-hour hour with no AM/PM marker.
    ''' </summary>
    Private Sub btnAddTimeStamp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddTimeStamp.Click
        Try
            Dim strTimeStamp As String
            If txtStatementNote.Text.Length > 0 Then
                strTimeStamp = txtStatementNote.Text & vbNewLine & TranslateText("by", "") & " " & cSession.UserName & " " & TranslateText("on", "") & " " & Format(Date.Now, "dd/MMM/yyyy hh:mm")
            Else
                strTimeStamp = TranslateText("by", "") & " " & cSession.UserName & " " & TranslateText("on", "") & " " & Format(Date.Now, "dd/MMM/yyyy hh:mm")
            End If
            ' The length check below measures the stamp without the two trailing spaces, and a
            ' stamp longer than MaxLength leaves the note unchanged without any message.
            Dim intStart As Integer = Len(strTimeStamp) + 1
            If strTimeStamp.Length > txtStatementNote.MaxLength Then
                Exit Sub
            End If
            txtStatementNote.Text = strTimeStamp & "  "
            txtStatementNote.Focus()
            ' With a stamp of length 30 the text becomes 32 characters and Select(31, 1) selects
            ' the last trailing space.
            txtStatementNote.Select(intStart, 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEnquireWithNetwok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnquireWithNetwok.Click
        Try
            ' An array declared with upper bound 1 has two elements: the current connection ID
            ' goes in index 0 and index 1 stays zero.
            Dim iaIDs(1) As Integer
            iaIDs.SetValue(iCurrentConnectionID, 0)
            If iaIDs.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The dispute list is re-queried only when the enquiry succeeds and the form is in
            ' mode 2; the phone number is trimmed, which strips the three leading spaces that
            ' ShowConnectionDetail adds.
            If EnquirewithNetwork(iaIDs) = True Then
                If iFormID = 2 Then
                    Dim bReconciliationDisputeByteList() As Byte
                    Dim ds As DataSet
                    Dim intUnCompressedSize As Integer
                    bReconciliationDisputeByteList = oWS.ReconciliationDisputesSearchByteList(iServiceProviderID, #1/1/1800#, #1/1/1800#, 0, -1, 0, 0, txtPhoneNo.Text.Trim, txtPaymentRef.Text.Trim, cSession.DealerCode)
                    ds = DecompressDataSet(bReconciliationDisputeByteList, intUnCompressedSize)
                    ' Only the first row matching the connection is deleted; AcceptChanges then
                    ' commits that deletion and the merged rows, so the table holds no pending
                    ' changes and bChanged records that the data was modified.
                    If mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                        mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Delete()
                    End If
                    mdsReconciliation.Merge(ds)
                    mdsReconciliation.AcceptChanges()
                    bChanged = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnAwaitingPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAwaitingPayment.Click
        Try
            Dim iaIDs(1) As Integer
            iaIDs.SetValue(iCurrentConnectionID, 0)
            If iaIDs.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Same refresh as the enquiry handler, but the confirmation message is shown whenever
            ' AwaitingPayment returns True, whatever the form mode.
            If AwaitingPayment(iaIDs) = True Then
                If iFormID = 2 Then
                    Dim bReconciliationDisputeByteList() As Byte
                    Dim ds As DataSet
                    Dim intUnCompressedSize As Integer
                    bReconciliationDisputeByteList = oWS.ReconciliationDisputesSearchByteList(iServiceProviderID, #1/1/1800#, #1/1/1800#, 0, -1, 0, 0, txtPhoneNo.Text.Trim, txtPaymentRef.Text.Trim, cSession.DealerCode)
                    ds = DecompressDataSet(bReconciliationDisputeByteList, intUnCompressedSize)
                    If mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                        mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Delete()
                    End If
                    mdsReconciliation.Merge(ds)
                    mdsReconciliation.AcceptChanges()
                    bChanged = True
                End If
                MessageBox.Show("Connection marked as awaiting payment.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The component ID comes from the clicked button's Tag, so the handler relies on the sender
    ''' being a Button whose Tag converts to an Integer; a failed conversion ends in the error
    ''' message box.
    ''' </summary>
    Private Sub btnConnectionComponent_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim intConnectionComponentID As Integer = CType(CType(sender, System.Windows.Forms.Button).Tag, Integer)
            Dim frm As New frmCommissionPaymentHistory
            frm.ConnectionID = iCurrentConnectionID
            frm.ConnectionComponentID = intConnectionComponentID
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same history dialog as the component handler, but component ID 0 is passed, as LoadDetails
    ''' also does.
    ''' </summary>
    Private Sub btnConnectionHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionHistory.Click
        Try
            Dim frm As New frmCommissionPaymentHistory
            frm.ConnectionID = iCurrentConnectionID
            frm.ConnectionComponentID = 0
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Every key press in the payment reference box has its character overwritten, and any
    ''' exception raised here is ignored.
    ''' </summary>
    Private Sub txtPaymentRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaymentRef.KeyPress
        Try
            e.KeyChar = ""
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "LoadDetail"
    ''' <summary>
    ''' Fetches the payment history for the current connection with component ID 0; on failure the
    ''' error is shown to the user instead of being raised.
    ''' </summary>
    Private Function LoadDetails() As DataSet

        Try
            Return oWS.CommissionPaymentHistory(iCurrentConnectionID, 0, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Fills the payment reference list with the distinct statement references from the history,
    ''' with one blank entry first.
    ''' </summary>
    Private Sub LoadStatMent()
        Try
            Dim drInput As DataRow
            Dim ds As DataSet
            Dim drOutput() As DataRow
            Dim dtStatement As DataTable
            Dim dr As DataRow
            ds = LoadDetails()
            dtStatement = New DataTable
            dtStatement.Columns.Add("StatementReference", Type.GetType("System.String"))
            dr = dtStatement.NewRow
            dtStatement.Rows.Add(dr)
            ' A history row whose reference is null or empty matches this blank row and is not
            ' added again.
            dr("StatementReference") = ""
            For Each drInput In ds.Tables("tblCommissionPaymentHistory").Rows
                ' Single quotes are doubled for the Select filter, so a reference O'Neil becomes
                ' 'O''Neil' and duplicates are matched exactly instead of breaking the expression.
                drOutput = dtStatement.Select("StatementReference = '" & drInput("StatementReference").ToString().Replace("'", "''") & "'")
                If drOutput.Length = 0 Then
                    dr = dtStatement.NewRow
                    dr("StatementReference") = drInput("StatementReference")
                    dtStatement.Rows.Add(dr)
                End If
            Next
            With txtPaymentRef
                .DisplayMember = "StatementReference"
                ' DisplayMember is set before DataSource so that the list shows the reference
                ' column as soon as it is bound; errors in this method are swallowed.
                .DataSource = dtStatement
                .SelectedText = ""
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The parameter hides the form field of the same name, so the argument, not the field, selects
    ''' which connection is loaded.
    ''' </summary>
    Private Function LoadConnectionDetail(ByVal iCurrentConnectionID As Integer) As Boolean
        Try
            ' The three datasets are replaced on each call, so data from a previously loaded
            ' connection is discarded before the new results are merged.
            mdsConnectionDetail = New DataSet
            mdsConnectionElementPaymentDetail = New DataSet
            mdsConnectionCommissionPayment = New DataSet
            mdsConnectionDetail.Merge(oWS.ReconciliationConnectionList(iCurrentConnectionID, cSession.DealerCode))
            mdsConnectionElementPaymentDetail.Merge(oWS.ReconciliationPaymentElementDetailListForDisplay(iCurrentConnectionID, ServiceProviderID, #1/1/1800#, cSession.DealerCode))
            ' Reads the first connection row, so an empty result throws and the exception is
            ' passed on to the caller; a null SaleOrderID becomes 0.
            Dim intQuoteORderID As Integer = IIf(mdsConnectionDetail.Tables(0).Rows(0)("SaleOrderID") Is DBNull.Value, 0, mdsConnectionDetail.Tables(0).Rows(0)("SaleOrderID"))
            mdsConnectionCommissionPayment.Merge(oWS.ReconciliationCommissionPaymentList(-1, cSession.DealerCode))

            ' Both the commission payment list and the sale order connection list are merged into
            ' the same dataset.
            mdsConnectionCommissionPayment.Merge(oWS.SaleOrderConnectionListForReconciliation(intQuoteORderID, iCurrentConnectionID, cSession.DealerCode))
            ' ShowConnectionDetail must run after the merges above because it reads
            ' mdsConnectionDetail; the added-payment flag is cleared once the display is rebuilt.
            ShowConnectionDetail()
            LoadStatMent()
            bPaymentAdded = False
            Exit Function
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function LoadLookups() As Boolean

        Try
            ' The resolve reason combo is bound to a newly built table on each call; the active
            ' service provider list is only stored in mdsLookUp here.
            mdsResolveReason = New DataSet
            mdsResolveReason.Merge(oWS.ResolveReasonList(0, cSession.DealerCode))
            With cmbResolveReason
                .DisplayMember = "Name"
                .ValueMember = "ResolveReasonID"
                .DataSource = mdsResolveReason.Tables("tblResolveReason")
            End With
            mdsLookUp = New DataSet
            mdsLookUp.Merge(oWS.ActiveServiceProviderList(cSession.DealerCode))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Connection Details"

    ''' <summary>
    ''' Fills the detail fields from the first tblConnection row and the element rows in
    ''' tblConnection1, then resets the running totals and shows them after
    ''' ShowConnectionElementDetals runs.
    ''' </summary>
    Private Function ShowConnectionDetail() As Boolean
        Try
            Dim drConnectionElement() As DataRow
            Dim dtConnectionDetail As DataTable
            Dim dtConnectionElementDetail As DataTable
            ' These fields are filled only when matching data exists, so clearing them first stops
            ' values from a previous connection from staying on screen.
            txtTariff.Text = ""
            txtHandSet.Text = ""
            txtIMEI.Text = ""
            txtSim.Text = ""
            lblSimSerial.Text = ""
            txtDisconnectedDate.Text = ""
            txtChannel.Text = ""
            txtSite.Text = ""
            txtSalesPerson.Text = ""
            txtHandsetDespatched.Text = ""
            txtSIMDespatched.Text = ""
            dtConnectionDetail = mdsConnectionDetail.Tables("tblConnection")
            txtServiceProvider.Text = dtConnectionDetail.Rows(0)("ServiceProvider")
            txtNetwork.Text = dtConnectionDetail.Rows(0)("Network")
            txtType.Text = dtConnectionDetail.Rows(0)("Type")
            txtConnectedDate.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("ActivatedDate")), "", dtConnectionDetail.Rows(0)("ActivatedDate"))
            ' Concatenating with an empty string turns a database null into empty text, while the
            ' IIf lines below test for DBNull explicitly.
            txtConnectionRef.Text = dtConnectionDetail.Rows(0)("ConnectionReference") & ""
            txtPhoneNo.Text = "   " & dtConnectionDetail.Rows(0)("PhoneNumber")
            txtStatementNote.Text = "" & dtConnectionDetail.Rows(0)("DesputeNote")
            txtDisconnectedDate.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("DisconnectedDate")), "", dtConnectionDetail.Rows(0)("DisconnectedDate"))
            txtChannel.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("ChannelName")), "", dtConnectionDetail.Rows(0)("ChannelName"))
            txtSite.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("SiteName")), "", dtConnectionDetail.Rows(0)("SiteName"))
            txtSalesPerson.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("SalesPerson")), "", dtConnectionDetail.Rows(0)("SalesPerson"))
            txtDealerCode.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("DealerCode")), "", dtConnectionDetail.Rows(0)("DealerCode"))
            txtDealerName.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("DealerName")), "", dtConnectionDetail.Rows(0)("DealerName"))
            txtReconciliationStatus.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("ReconciliationStatus")), "", dtConnectionDetail.Rows(0)("ReconciliationStatus"))
            txtLastReconciled.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("LastReconciledDate")), "", dtConnectionDetail.Rows(0)("LastReconciledDate"))

            ' The pay-dealer controls are shown only for connection status ID 6 with a dealer
            ' code, e.g. status 6 and dealer code "D1".
            If IIf(IsDBNull(dtConnectionDetail.Rows(0)("ConnectionStatusID")), 0, dtConnectionDetail.Rows(0)("ConnectionStatusID")) = 6 AndAlso txtDealerCode.Text.Length > 0 Then
                chkbPayDealer.Visible = True
                lblPayDealer.Visible = True
                If iFormID = 3 Then
                End If
            Else
                chkbPayDealer.Checked = False
                chkbPayDealer.Visible = False
                lblPayDealer.Visible = False
            End If
            ' The checked state is then set from bPayDealer whatever the visibility, so a hidden
            ' checkbox can still end up checked.
            chkbPayDealer.Checked = IIf(IsDBNull(dtConnectionDetail.Rows(0)("bPayDealer")), False, dtConnectionDetail.Rows(0)("bPayDealer"))
            ' The dispute total is shown only when the owning form is the reconciliation resolve
            ' form, with the currency symbol prepended; a null amount gives empty text.
            If TypeOf Me.SalestarOwner Is frmCommissionReconciliationResolve Then
                txtTotal.Text = IIf(IsDBNull(dtConnectionDetail.Rows(0)("DisputeAmount")), "", cSession.CurrencySymbol & dtConnectionDetail.Rows(0)("DisputeAmount"))
                txtTotal.Visible = True
                lblTotal.Visible = True
            End If
            ' The Distribution channel widens the form to 1050 and shows the dealer panel; other
            ' channels use 710 and hide it.
            If txtChannel.Text = "Distribution" Then
                Me.Width = 1050
                pnlDealerDetails.Visible = True
                lblDCDueDate.Visible = True
                If gbUnrecPayments.Visible Then
                    ' The tooltip is set only for long details, more than 160 characters or more
                    ' than two parts when split on carriage return; "a CR b CR c" splits into
                    ' three parts and gets the tooltip, "a CR b" does not.
                    If lblUnrecDetails.Text.Length > 160 Then
                        ttCommissionPayment.SetToolTip(lblUnrecDetails, lblUnrecDetails.Text)
                    Else
                        Dim arrText() As String = lblUnrecDetails.Text.Split(Microsoft.VisualBasic.Chr(13))
                        If arrText.Length > 2 Then
                            ttCommissionPayment.SetToolTip(lblUnrecDetails, lblUnrecDetails.Text)
                        Else
                            ttCommissionPayment.SetToolTip(lblUnrecDetails, "")
                        End If
                    End If
                End If
            Else
                Me.Width = 710
                pnlDealerDetails.Visible = False
                lblDCDueDate.Visible = False
                If gbUnrecPayments.Visible Then
                    ttCommissionPayment.SetToolTip(lblUnrecDetails, lblUnrecDetails.Text)
                End If
            End If
            ' The form is re-centred after its width changes.
            Me.CenterToScreen()

            dtConnectionElementDetail = mdsConnectionDetail.Tables("tblConnection1")
            ' The tariff comes from the first type 2 element, or from the first type 3 element
            ' when there is no type 2.
            drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 2")
            If drConnectionElement.Length <> 0 Then
                txtTariff.Text = drConnectionElement(0)("ProductName")
            Else
                drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 3")
                If drConnectionElement.Length <> 0 Then
                    txtTariff.Text = drConnectionElement(0)("ProductName")
                End If
            End If
            ' For the handset (type 1) and, below, the SIM (type 5), an active element is
            ' preferred and any element of that type is the fallback; the serial is shown with
            ' three leading spaces.
            drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 1 And bActive = 1")
            If drConnectionElement.Length <> 0 Then
                txtHandSet.Text = drConnectionElement(0)("ProductName")
                txtIMEI.Text = "   " & drConnectionElement(0)("Format")
                txtHandsetDespatched.Text = IIf(IsDBNull(drConnectionElement(0)("DespatchedDate")), "", drConnectionElement(0)("DespatchedDate"))
            Else
                drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 1 ")
                If drConnectionElement.Length <> 0 Then
                    txtHandSet.Text = drConnectionElement(0)("ProductName")
                    txtIMEI.Text = "   " & drConnectionElement(0)("Format")
                    txtHandsetDespatched.Text = IIf(IsDBNull(drConnectionElement(0)("DespatchedDate")), "", drConnectionElement(0)("DespatchedDate"))
                End If

            End If

            drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 5 AND bActive = 1")
            If drConnectionElement.Length <> 0 Then
                txtSim.Text = drConnectionElement(0)("ProductName")
                lblSimSerial.Text = "   " & drConnectionElement(0)("Format")
                txtSIMDespatched.Text = IIf(IsDBNull(drConnectionElement(0)("DespatchedDate")), "", drConnectionElement(0)("DespatchedDate"))
            Else
                drConnectionElement = dtConnectionElementDetail.Select("ProductTypeID = 5 ")
                If drConnectionElement.Length <> 0 Then
                    txtSim.Text = drConnectionElement(0)("ProductName")
                    lblSimSerial.Text = "   " & drConnectionElement(0)("Format")
                    txtSIMDespatched.Text = IIf(IsDBNull(drConnectionElement(0)("DespatchedDate")), "", drConnectionElement(0)("DespatchedDate"))
                End If
            End If

            ' The connection counts as unresolved if any active or clawed-back element is
            ' unresolved; with no such element, including an empty table, it is shown as resolved.
            If dtConnectionElementDetail.Select("(bActive = 1 OR bClawBacked=1) AND bResolved=False").Length > 0 Then
                bResolved = False
                chkResolved.Checked = False
            Else
                bResolved = True
                chkResolved.Checked = True
            End If

            ' The totals are zeroed before ShowConnectionElementDetals is called, and the values
            ' it leaves in them are written to the total fields afterwards.
            dTotDue = 0.0#
            dTotPaid = 0.0#
            dTotDealerCommission = 0.0#
            dTotDealerOutstanding = 0.0#

            ShowConnectionElementDetals()
            txtTotDue.Amount = dTotDue
            txtTotPayment.Amount = dTotPaid
            txtTotDealerCommission.Amount = dTotDealerCommission
            txtTotDealerOutstanding.Amount = dTotDealerOutstanding
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
