' Holds part of a sale connection wizard form. Its methods check credit state before a sale is
' cancelled, work out which product or trackable items are chosen (from the cached product table
' or a search dialog), set up the proof-field grid, open the tariff/handset matrix, and run the
' customer credit check for each network and connection type. They share form state: the
' selected-ID arrays, the connection definition and service provider IDs, and the
' gbAbortPregressThread and mboolWaitResponse flags, which the failure paths set. Option Compare
' Text makes the = and <> string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Salestar.PDFGenarator


Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase



    ''' <summary>
    ''' For a new connection that already has a network sale ID, cancels that sale with reason
    ''' "NOTRQ" and returns True. For an edited connection registered with the network, it returns
    ''' False and opens the credit check tab while the credit status is still 0. Otherwise it may
    ''' save a manual credit check first, then allow the cancel. Exceptions are rethrown to the
    ''' caller.
    ''' </summary>
    Private Function Validate3SaleBeforeCancel() As Boolean
        Try
            If bIsEditConnection = False Then
                If mstrNetworkSaleID <> "" Then
                    Me.Cursor = Cursors.WaitCursor
                    Cancle3Sale(Me.iNetworkID, "NOTRQ")
                    Me.Cursor = Cursors.Arrow
                    Return True
                End If
            Else
                If IsRegisterwith3Network(0) Then
                    ' A SelectedValue of 0 stands for "no credit check yet" and blocks the cancel.
                    If cmbCreditStatus.SelectedValue = 0 Then
                        mCommon.MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "salestar connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False

                    Else
                        ' A manual credit check is written to the credit check table only on this
                        ' path, just before cancelling is allowed.
                        If mbooIsManualCreditCheck = True Then
                            setCreditCheckTable()
                        End If
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Controls and Variables"


#End Region


#Region "Connection Creation Code"

    ''' <summary>
    ''' Returns True once the product or trackable selection has been stored in
    ''' SelectedTrackableItemIDs or ProductIDs. It returns False when the product is not in the
    ''' cache, when the search dialog is dismissed, or on any error; errors are shown upper-cased
    ''' rather than rethrown.
    ''' </summary>
    Private Function SearchDetails(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0) As Boolean
        Dim bValidated As Boolean
        Dim drProductNEW() As DataRow
        Dim strTitle As String
        Dim AllTrackableItemIDs() As Integer
        Dim frm As frmProductTrackableSearch
        Dim AllProductIDs() As Integer
        Try
            ' The filter is built by concatenating the integer, e.g. ProductID 42 gives "ProductID
            ' = 42".
            drProductNEW = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & ProductID)
            If drProductNEW Is Nothing OrElse drProductNEW.Length = 0 Then
                Return False
            End If
            If TrackableItemID > 0 Then
                ReDim AllTrackableItemIDs(0)
                AllTrackableItemIDs.SetValue(TrackableItemID, 0)
                SelectedTrackableItemIDs = AllTrackableItemIDs
            Else
                If CType(drProductNEW(0).Item("bTrackable"), Boolean) = True Then
                    ' -1 from restrictedSupplierID means no restriction, so the dialog falls back
                    ' to iServiceProviderID. A restricted component with a null supplier passes 0
                    ' instead.
                    Dim iRestrictSupplierID As Integer = restrictedSupplierID(drProductNEW(0)("ProductClassID"))
                    strTitle = drProductNEW(0).Item("ProductCode") & " - " & drProductNEW(0).Item("Name")
                    frm = New frmProductTrackableSearch(ProductID, drProductNEW(0).Item("ProductClassID"), strTitle, 1, IIf(iRestrictSupplierID = -1, iServiceProviderID, iRestrictSupplierID))
                    frm.SalestarOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    ' Any result other than OK clears the phone search tag and the selected device
                    ' text so no half-made choice stays on screen.
                    If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        cmbPhoneSearch.Tag = Nothing
                        txtSelectedDevice.Text = ""
                        frm.Dispose()
                        Return False
                    End If
                    frm.Dispose()
                Else
                    ' A non-trackable product becomes a one-element array of its own ProductID,
                    ' stored in iSelectedProductIDs before the copy below.
                    ReDim AllProductIDs(0)
                    AllProductIDs.SetValue(drProductNEW(0).Item("ProductID"), 0)
                    iSelectedProductIDs = AllProductIDs.Clone
                End If
            End If
            ' The iSelected fields are copied into the public-facing properties only when set, so
            ' a Nothing array never overwrites an earlier selection.
            If Not iSelectedTrackableItemIDs Is Nothing Then SelectedTrackableItemIDs = iSelectedTrackableItemIDs
            If Not iSelectedProductIDs Is Nothing Then ProductIDs = iSelectedProductIDs
            Return True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns -1 when there is no connection definition, the product class is not cached, or no
    ''' component matches. It returns 0 when the matching component has a null supplierID, and
    ''' otherwise that supplier's ID.
    ''' </summary>
    Private Function restrictedSupplierID(ByVal ProductClassID As Integer) As Integer
        Dim iSupplierID = -1
        Try
            Dim drConnectionDefinition As DataRow()
            Dim drProductClass = dtProductClass.Select("ProductClassID=" & ProductClassID)

            If iConnectionDefinitionID > 0 AndAlso drProductClass.Length > 0 Then
                ' E.g. definition 3 with a class of ProductTypeID 2 gives "ConnectionDefinitionID
                ' = 3 and ProductTypeID = 2". Only the first matching row is read.
                drConnectionDefinition = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " and ProductTypeID = " & drProductClass(0)("ProductTypeID"))
                If drConnectionDefinition.Length > 0 Then
                    iSupplierID = IIf(drConnectionDefinition(0)("supplierID") Is System.DBNull.Value, 0, drConnectionDefinition(0)("supplierID"))
                End If
            End If
            Return iSupplierID
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Refreshes the trackable numbers and the automate style. On failure it only raises
    ''' gbAbortPregressThread, so the error is not shown here.
    ''' </summary>
    Private Sub AddPhone()
        Try

            DisplayTrackableNumbers()
            SetAutomateStyle()

        Catch ex As Exception

            gbAbortPregressThread = True

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two refresh steps as AddPhone and handles errors the same way.
    ''' </summary>
    Private Sub addTariff()
        Try

            DisplayTrackableNumbers()
            SetAutomateStyle()

        Catch ex As Exception

            gbAbortPregressThread = True

        End Try
    End Sub


    ''' <summary>
    ''' Sets up the proof-field grid with fixed, read-only-structure columns. AutoGenerateColumns is
    ''' off, so bound data shows only the four columns declared here, and clearing first keeps
    ''' repeat calls from adding duplicates.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvProofField)
            dgvProofField.AllowUserToAddRows = False
            dgvProofField.AllowUserToDeleteRows = False
            dgvProofField.AllowUserToOrderColumns = False
            dgvProofField.AutoGenerateColumns = False
            dgvProofField.AllowUserToResizeRows = False
            dgvProofField.AllowUserToResizeColumns = True
            dgvProofField.MultiSelect = False
            dgvProofField.RowHeadersVisible = False
            dgvProofField.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProofField.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProofField.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            With dgvProofField.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Field Name", "ProofFieldName", 90, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Value", "ProofFieldValue", 150))
                .Add(AddDataGridViewColumn("Data Type ID", "DataTypeID", 2))
                .Add(AddDataGridViewColumn("Proof Field ID", "ProofFieldID", 2))
            End With
            ' The two ID columns stay in the grid for lookups but are hidden. These lookups by
            ' name need the columns above to carry these names; otherwise they throw into the
            ' catch below.
            dgvProofField.Columns.Item("DataTypeID").Visible = False
            dgvProofField.Columns.Item("ProofFieldID").Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The trackable numbers are refreshed only when the matrix closes with OK. The dialog is
    ''' disposed in both cases.
    ''' </summary>
    Private Sub ShowHandsetTariffMatrix(Optional ByVal iProductID As Integer = 0, Optional ByVal bViewFullScreen As Boolean = False)
        Dim frm As New frmSaleTariffHandsetMatrix(iCustomerID, chkOverrideHTRestrictions.Checked)
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DisplayTrackableNumbers()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Picks a check by network and connection type: network 1 goes to VodafoneCreditCheck, while
    ''' network 5 and EE_NETWORK_ID each have a new-connection and an upgrade branch. Any other
    ''' pairing returns False with no message.
    ''' </summary>
    Private Function CustomerCreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Dim dtCreditProfileOutput As DataTable
        If intNetworkID = 1 Then
            Return VodafoneCreditCheck()
        ElseIf intNetworkID = 5 AndAlso tConnectionType <> ConnectionTypes.UPGRADE Then
            ' A passed check locks the tariff options checkbox, and a failed one unlocks it.
            Dim blnEligible As Boolean = TMobileCreditCheck(False)
            If blnEligible Then
                chkTariffOptions.Enabled = False
            Else
                chkTariffOptions.Enabled = True
            End If
            Return blnEligible
        ElseIf intNetworkID = EE_NETWORK_ID AndAlso tConnectionType <> ConnectionTypes.UPGRADE Then
            Dim blnEligible As Boolean = EECreditCheck(False)
            If blnEligible Then
                chkTariffOptions.Enabled = False
            Else
                chkTariffOptions.Enabled = True
            End If
            Return blnEligible
        ElseIf intNetworkID = 5 AndAlso tConnectionType = ConnectionTypes.UPGRADE Then
            ' In upgrade mode, a new number is checked through the upgrade service using
            ' iConnectionID. The existing-number path uses the chosen row's own ConnectionID and
            ' PhoneNumber instead.
            If rbtNewPhoneNo.Checked Then
                If txtNewPhoneNumber.Text.Trim = "" Then
                    ' Raising the abort flag and clearing the wait flag before the prompt lets the
                    ' caller's progress handling stop on this early exit.
                    gbAbortPregressThread = True
                    mboolWaitResponse = False
                    MessageBox.Show("Please enter the new phone number.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewPhoneNumber.Focus()
                    Return False
                End If
                dtCreditProfileOutput = TMobileCreditCheckUpgrade(txtNewPhoneNumber.Text, iConnectionID, intNetworkID, iSaleOrderID, -1)

                ' A null or empty result table counts as not eligible. Only row 0's IsEligible
                ' decides.
                If Not dtCreditProfileOutput Is Nothing AndAlso dtCreditProfileOutput.Rows.Count > 0 Then
                    If dtCreditProfileOutput.Rows(0)("IsEligible") = True Then
                        ' On success, the existing-number and payment panels are locked and both
                        ' phone fields are filled with the checked number.
                        pnlExistingPhoneNumberForUpgrade.Enabled = False
                        txtPhoneNo.Text = txtNewPhoneNumber.Text
                        txtRePhoneNo.Text = txtNewPhoneNumber.Text
                        pnlPaymentMethod.Enabled = False
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                'This is for Existing Phone Number
                If cmbCalritroExistingPhoneNo.SelectedIndex = -1 Then
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    MessageBox.Show("Please select the exsting phone no.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' The combo's DataSource must be a DataView; its table is searched by the selected
                ' ConnectionID, e.g. SelectedValue 88 gives "ConnectionID =88".
                Dim DtConnectionData As DataTable = CType(cmbCalritroExistingPhoneNo.DataSource, DataView).Table
                Dim drRow As DataRow() = DtConnectionData.Select("ConnectionID =" & cmbCalritroExistingPhoneNo.SelectedValue)
                ' If no row matches, this branch ends without a Return, so the function gives the
                ' Boolean default, False.
                If drRow.Length > 0 Then
                    ' A stored bEligibleForUpgrade of 0 rejects the number before any remote check
                    ' runs.
                    If drRow(0)("bEligibleForUpgrade") = 0 Then
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        MessageBox.Show("The selected number is not eligible.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                    ' The progress window runs on its own thread so it can show while the blocking
                    ' upgrade check runs on the UI thread.
                    Dim th As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    th.Start()
                    dtCreditProfileOutput = TMobileCreditCheckUpgrade(drRow(0)("PhoneNumber"), drRow(0)("ConnectionID"), intNetworkID, iSaleOrderID, -1)


                    If Not dtCreditProfileOutput Is Nothing AndAlso dtCreditProfileOutput.Rows.Count > 0 Then
                        If dtCreditProfileOutput.Rows(0)("IsEligible") = True Then
                            pnlExistingPhoneNumberForUpgrade.Enabled = False
                            txtPhoneNo.Text = drRow(0)("PhoneNumber")
                            txtRePhoneNo.Text = drRow(0)("PhoneNumber")
                            pnlPaymentMethod.Enabled = False
                            ' String.Contains is ordinal, so Option Compare Text does not apply
                            ' here. A "Not Checked" entry is relabelled "<number> | Eligible", and
                            ' AcceptChanges keeps that edit from appearing as a pending row
                            ' change.
                            If cmbCalritroExistingPhoneNo.Text.Contains("Not Checked") Then
                                DtConnectionData.Select("ConnectionID =" & cmbCalritroExistingPhoneNo.SelectedValue)(0)("DisplayMember") = drRow(0)("PhoneNumber").ToString() & " | " & "Eligible"
                                DtConnectionData.AcceptChanges()
                            End If
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If


                End If
            End If

        ElseIf intNetworkID = EE_NETWORK_ID AndAlso tConnectionType = ConnectionTypes.UPGRADE Then
            ' Follows the network 5 upgrade branch step for step, but calls EECreditCheckUpgrade.
            If rbtNewPhoneNo.Checked Then
                If txtNewPhoneNumber.Text.Trim = "" Then
                    gbAbortPregressThread = True
                    mboolWaitResponse = False
                    MessageBox.Show("Please enter the new phone number.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewPhoneNumber.Focus()
                    Return False
                End If
                dtCreditProfileOutput = EECreditCheckUpgrade(txtNewPhoneNumber.Text, iConnectionID, intNetworkID, iSaleOrderID, -1)
                If Not dtCreditProfileOutput Is Nothing AndAlso dtCreditProfileOutput.Rows.Count > 0 Then
                    If dtCreditProfileOutput.Rows(0)("IsEligible") = True Then
                        pnlExistingPhoneNumberForUpgrade.Enabled = False
                        txtPhoneNo.Text = txtNewPhoneNumber.Text
                        txtRePhoneNo.Text = txtNewPhoneNumber.Text
                        pnlPaymentMethod.Enabled = False
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                'This is for Existing Phone Number
                If cmbCalritroExistingPhoneNo.SelectedIndex = -1 Then
                    mboolWaitResponse = False
                    gbAbortPregressThread = True
                    MessageBox.Show("Please select the exsting phone no.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                Dim DtConnectionData As DataTable = CType(cmbCalritroExistingPhoneNo.DataSource, DataView).Table
                Dim drRow As DataRow() = DtConnectionData.Select("ConnectionID =" & cmbCalritroExistingPhoneNo.SelectedValue)
                ' As in the network 5 branch, a missing row falls through to the default False.
                If drRow.Length > 0 Then
                    If drRow(0)("bEligibleForUpgrade") = 0 Then
                        mboolWaitResponse = False
                        gbAbortPregressThread = True
                        MessageBox.Show("The selected number is not eligible.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                    ' Shows the progress window during the EE upgrade call, as in the network 5
                    ' branch.
                    Dim th As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    th.Start()
                    dtCreditProfileOutput = EECreditCheckUpgrade(drRow(0)("PhoneNumber"), drRow(0)("ConnectionID"), intNetworkID, iSaleOrderID, -1)

                    If Not dtCreditProfileOutput Is Nothing AndAlso dtCreditProfileOutput.Rows.Count > 0 Then
                        If dtCreditProfileOutput.Rows(0)("IsEligible") = True Then
                            pnlExistingPhoneNumberForUpgrade.Enabled = False
                            txtPhoneNo.Text = drRow(0)("PhoneNumber")
                            txtRePhoneNo.Text = drRow(0)("PhoneNumber")
                            pnlPaymentMethod.Enabled = False
                            ' Relabels a "Not Checked" entry as eligible and accepts the change,
                            ' as in the network 5 branch.
                            If cmbCalritroExistingPhoneNo.Text.Contains("Not Checked") Then
                                DtConnectionData.Select("ConnectionID =" & cmbCalritroExistingPhoneNo.SelectedValue)(0)("DisplayMember") = drRow(0)("PhoneNumber").ToString() & " | " & "Eligible"
                                DtConnectionData.AcceptChanges()
                            End If
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If


                End If
            End If

        Else
            ' This covers network 5 and EE upgrade pairings that fall outside the branches above,
            ' as well as unknown networks.
            Return False
        End If


    End Function

#End Region

End Class
