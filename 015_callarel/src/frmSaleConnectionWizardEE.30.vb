' Fills the EE sale wizard's credit-check and connection controls, plus several status fields,
' from the in-memory tables dtConnection, dtCreditCheck and dtConnectionDefinition.
' DisplayCreditCheckData finds the current connection's credit check, copies its values into the
' controls and fields, and then lets the connection definition's pre-pay flag decide whether
' auto-registration and the credit panels stay usable. DisplayConnectionData copies the connection
' row itself into the reference, phone, porting and date controls. Option Compare Text makes the
' string comparisons and Select Case tests below case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase



#Region "EE Credit Check"

    ''' <summary>
    ''' Enables the credit controls first, so they end up locked only if the loaded record shows a
    ''' finished credit check or pre-pay registration. Any error is passed back to the caller.
    ''' </summary>
    Private Sub DisplayCreditCheckData()
        Try
            EnableDisableCreditControls(True)
            BindCreditStatus()
            If dtCreditCheck.Rows.Count > 0 Then


                ' Takes the first current row for this connection whose CreditCheckID is neither
                ' null nor 0. If no row qualifies, the ID stays 0 and the next lookup searches for
                ' CreditCheckID 0.
                Dim r() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                Dim rConnection As DataRow
                Dim iCreditCheckID As Integer = 0
                For i As Integer = 0 To r.Length - 1
                    rConnection = r(i)

                    If Not IsDBNull(rConnection.Item("CreditCheckID")) _
                    AndAlso (rConnection.Item("CreditCheckID") <> 0) Then
                        iCreditCheckID = rConnection.Item("CreditCheckID")
                        Exit For
                    End If
                Next

                Dim rCollection() As DataRow = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)

                ' When no credit check row matches, auto-registration is unchecked and the
                ' controls keep whatever they held before.
                If rCollection.Length > 0 Then

                    Dim r1 As DataRow = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)(0)

                    mstrNetworkSaleID = IIf(IsDBNull(r1.Item("NetworkSaleID")), "", r1.Item("NetworkSaleID"))

                    lblDeposit.Text = CDec(IIf(IsDBNull(r1.Item("DepositAmt")), 0, r1.Item("DepositAmt"))).ToString("N")

                    ' CInt on a null status raises an error, which the Catch passes to the caller.
                    cmbCreditStatus.SelectedValue = CInt(r1.Item("CreditCheckStatusID"))

                    UcCustomerPanel2.BankSortCode = IIf(IsDBNull(r1.Item("BannkSortCode")), "", r1.Item("BannkSortCode"))
                    UcCustomerPanel2.BankAccountNumber = IIf(IsDBNull(r1.Item("BankAccountNumber")), "", r1.Item("BankAccountNumber"))
                    UcCustomerPanel2.AccountHolderName = IIf(IsDBNull(r1.Item("BankAccountName")), "", r1.Item("BankAccountName"))


                    txtNotes.Text = "N/A"
                    ' The currency symbol is prefixed even when the threshold is null, which
                    ' leaves only the symbol in the box.
                    txtMaxMRC.Text = cSession.CurrencySymbol & IIf(IsDBNull(r1.Item("MaxMRCThreshold")), "", r1.Item("MaxMRCThreshold"))

                    If (r1.Table.Columns.Contains("ExistingNetowrkID")) Then

                        'populate the combo
                        Dim dataList As DataSet
                        dataList = Common.oWS.GetNetworkList(cSession.DealerCode, EE_NETWORK_ID)
                        ' Adds a "<<Select>>" row with NetworkID 0, so a null ExistingNetowrkID,
                        ' which maps to 0 further down, selects this placeholder. AcceptChanges
                        ' leaves the row in the Unchanged state.
                        Dim row As DataRow = dataList.Tables("tblNetwork").NewRow()
                        row.Item("NetworkID") = 0
                        row.Item("Name") = "<<Select>>"
                        row.Item("UpgradeMigrateType") = "<<Select>>"
                        dataList.Tables("tblNetwork").Rows.Add(row)
                        dataList.Tables("tblNetwork").AcceptChanges()


                        If (r1.Table.Columns.Contains("ConnectionType")) Then

                            Dim strConnectionType As String
                            strConnectionType = IIf(IsDBNull(r1.Item("ConnectionType")), "", r1.Item("ConnectionType"))


                            ' The three cases bind the same table and differ only in the display
                            ' column and the label text. MIGRATE shows UpgradeMigrateType, while
                            ' NEW_ and UPGRADE show Name. Any other value leaves the combo's
                            ' binding and visibility as they were.
                            Select Case strConnectionType
                                Case "NEW_"
                                    lblUpgradeType.Text = "Existing Network :"
                                    If cmbUpgradeType.DataSource Is Nothing Then
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "Name"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    Else
                                        ' Clears the earlier binding before attaching the freshly
                                        ' fetched table.
                                        cmbUpgradeType.DataSource = Nothing
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "Name"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    End If
                                    cmbUpgradeType.Visible = True
                                    lblUpgradeType.Visible = True

                                Case "MIGRATE"
                                    If cmbUpgradeType.DataSource Is Nothing Then
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "UpgradeMigrateType"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    Else
                                        cmbUpgradeType.DataSource = Nothing
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "UpgradeMigrateType"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    End If
                                    cmbUpgradeType.Visible = True
                                    lblUpgradeType.Visible = True
                                    lblUpgradeType.Text = "Migration Type :"

                                Case "UPGRADE"
                                    If cmbUpgradeType.DataSource Is Nothing Then
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "Name"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    Else
                                        cmbUpgradeType.DataSource = Nothing
                                        cmbUpgradeType.DataSource = dataList.Tables("tblNetwork")
                                        cmbUpgradeType.DisplayMember = "Name"
                                        cmbUpgradeType.ValueMember = "NetworkID"
                                    End If
                                    cmbUpgradeType.Visible = True
                                    lblUpgradeType.Visible = True
                                    lblUpgradeType.Text = "Upgrade Type :"

                            End Select

                        End If

                        ' Runs whatever the connection type is, as long as the ExistingNetowrkID
                        ' column exists.
                        cmbUpgradeType.SelectedValue = IIf(IsDBNull(r1.Item("ExistingNetowrkID")), 0, r1.Item("ExistingNetowrkID"))
                    End If

                    If r1.Table.Columns.Contains("isExistingCustomerToNetwrok") Then _
                    chkExistingCustomerf.Checked = IIf(IsDBNull(r1.Item("isExistingCustomerToNetwrok")), False, r1.Item("isExistingCustomerToNetwrok"))

                    ' This runs after the isExistingCustomerToNetwrok assignment, so when both
                    ' columns exist, this value is the one left on chkExistingCustomerf.
                    If r1.Table.Columns.Contains("GetShareConnection") Then _
                    chkExistingCustomerf.Checked = IIf(r1.Item("GetShareConnection") = Nothing, False, r1.Item("GetShareConnection"))

                    ' The stored OwnsCreditCard value is used directly as the combo's index.
                    If r1.Table.Columns.Contains("OwnsCreditCard") Then _
                    cmbOwnsCreditCardf.SelectedIndex = IIf(r1.Item("OwnsCreditCard") = Nothing, 0, r1.Item("OwnsCreditCard"))


                    ' AndAlso skips the CDec when the threshold is null, because the box would
                    ' then hold only the currency symbol.
                    If Not IsDBNull(r1.Item("MaxMRCThreshold")) AndAlso CDec(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0 Then txtMaxMRCNA.Visible = False


                    Dim months As Integer
                    ' BankDuration is a month count that gets split into years and months. For
                    ' example, 27 loops twice and gives 2 years and 3 months. A null or
                    ' non-numeric value fails TryParse and leaves both panel fields unchanged.
                    If Integer.TryParse(IIf(IsDBNull(r1.Item("BankDuration")), "", r1.Item("BankDuration")), months) Then
                        Dim years As Integer = 0
                        While months >= 12
                            years = years + 1
                            months = months - 12
                        End While
                        UcCustomerPanel2.YearsBank = years.ToString()
                        UcCustomerPanel2.MonthsBank = months.ToString()
                    End If

                    mintCreditStatusID = r1.Item("CreditCheckStatusID")

                    txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(r1.Item("NumberOfConnection")), "", r1.Item("NumberOfConnection"))

                    ' Auto-registration defaults to on here and is switched off again below for
                    ' manual checks.
                    chkRegisterConAuto.Checked = True

                    Paytype = IIf(IsDBNull(r1.Item("PaymentType")), "", r1.Item("PaymentType"))

                    ' Option Compare Text means any casing of DirectDebit selects index 0. Every
                    ' other value, including an empty one, selects index 1.
                    If Paytype = "DirectDebit" Then
                        cmbPaymentBy.SelectedIndex = 0
                    Else
                        cmbPaymentBy.SelectedIndex = 1
                    End If

                    ' isManual, CreditChecked and CreditCheckStatusID are read without a null
                    ' check, unlike the surrounding columns.
                    mbooIsManualCreditCheck = r1.Item("isManual")
                    mboolProvisionSucsess = IIf(IsDBNull(r1.Item("ProvisionSucsess")), 0, r1.Item("ProvisionSucsess"))
                    mboolCreditCheckSucsess = CType(r1.Item("CreditChecked"), Boolean)
                    mboolPrePayRegisterSucess = CType(IIf(IsDBNull(r1.Item("PrepayRegisted")), False, r1.Item("PrepayRegisted")), Boolean)

                    mintRegisterdHandsetID = CInt(IIf(IsDBNull(r1.Item("RegisterdHandset")), 0, r1.Item("RegisterdHandset")))
                    mintRegisterdTariffID = CInt(IIf(IsDBNull(r1.Item("RegisterdTariff")), 0, r1.Item("RegisterdTariff")))
                    mboolDepositTakenSucsess = CBool(IIf(IsDBNull(r1.Item("DepositTaken")), 0, r1.Item("DepositTaken")))

                    mintRegisteredCustomerID = CInt(IIf(IsDBNull(r1.Item("RegisterdCustomerID")), 0, r1.Item("RegisterdCustomerID")))
                    mintRegisteredaddtionsCount = CInt(IIf(IsDBNull(r1.Item("RegisterdAddtions")), 0, r1.Item("RegisterdAddtions")))

                    mDepItemID = CInt(IIf(IsDBNull(r1.Item("DepItem")), 0, r1.Item("DepItem")))
                    mDepAmt = CDec(IIf(IsDBNull(r1.Item("DepositAmt")), 0, r1.Item("DepositAmt")))

                    ' The UID, Pass and url columns are kept in module fields for later use by the
                    ' form.
                    mstrEbuisnessUID = CStr(IIf(IsDBNull(r1.Item("UID")), "", r1.Item("UID")))
                    mstrEbuisnessPass = CStr(IIf(IsDBNull(r1.Item("Pass")), "", r1.Item("Pass")))
                    mstrEBuisnessUrl = CStr(IIf(IsDBNull(r1.Item("url")), "", r1.Item("url")))

                    If mbooIsManualCreditCheck Then chkRegisterConAuto.Checked = False

                    ' A successful credit check or pre-pay registration locks the credit controls
                    ' again and disables the check button.
                    If mboolCreditCheckSucsess Or mboolPrePayRegisterSucess Then
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = False
                    End If

                Else
                    chkRegisterConAuto.Checked = False
                End If
            Else
                chkRegisterConAuto.Checked = False

            End If
            ' Runs whether or not a credit check was found. For pre-pay definitions it overrides
            ' the status loaded above.
            Dim r2() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            If r2.Length > 0 Then
                Dim r3 As DataRow = r2(0)
                Dim isPrePay As Boolean = CBool(r3.Item("bPrePay"))
                If isPrePay Then
                    ' IsRegisterwith3Network is passed 1 for pre-pay and 0 otherwise. When it
                    ' returns False, auto-registration is both unchecked and disabled.
                    If Not IsRegisterwith3Network(1) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                    End If
                    ' Pre-pay connections turn off the credit and payment panels and reset the
                    ' status combo to value 0.
                    pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    cmbCreditStatus.SelectedValue = 0
                Else
                    If Not IsRegisterwith3Network(0) Then
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                    End If
                    pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True
                End If

            End If
            ' Called last, after the auto-registration checkbox has its final state.
            SetAutomateStyle()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current connection row into the detail controls. Any error, including no row for
    ''' iConnectionID at the (0) index, shows a message box and exits without rethrowing. Controls
    ''' already filled keep their new values.
    ''' </summary>
    Private Function DisplayConnectionData() As Boolean

        Try

            Dim r As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)(0)

            txtCreditReference.Text = IIf(IsDBNull(r.Item("CreditCheckReference")), "", r.Item("CreditCheckReference"))
            txtAgreementReferenceNo.Text = IIf(IsDBNull(r.Item("Reference")), "", r.Item("Reference"))
            txtAlternativeAgreementReferenceNo.Text = IIf(IsDBNull(r.Item("AlternativeReference")), "", r.Item("AlternativeReference"))
            txtPhoneNo.Text = IIf(IsDBNull(r.Item("PhoneNumber")), "", r.Item("PhoneNumber"))
            ' The phone number is written to both the entry box and the re-entry box.
            txtRePhoneNo.Text = IIf(IsDBNull(r.Item("PhoneNumber")), "", r.Item("PhoneNumber"))
            txtExistingPortPhoneNo.Text = IIf(IsDBNull(r.Item("ExistingPhoneNumberForPort")), "", r.Item("ExistingPhoneNumberForPort"))
            txtPACNumber.Text = IIf(IsDBNull(r.Item("PACNumber")), "", r.Item("PACNumber"))
            ' An unchecked picker stands for a missing date, and the old Value is left in place.
            If IsDBNull(r.Item("PACExpiryDate")) Then
                dtpPACExpiryDate.Checked = False
            Else
                dtpPACExpiryDate.Checked = True
                dtpPACExpiryDate.Value = CType(r.Item("PACExpiryDate"), Date)
            End If

            If IsDBNull(r.Item("PortEstimatedActivationDate")) Then
                dtpEstimatedActivationDate.Checked = False
            Else
                dtpEstimatedActivationDate.Checked = True
                dtpEstimatedActivationDate.Value = CType(r.Item("PortEstimatedActivationDate"), Date)
            End If

            txtUserName.Text = IIf(IsDBNull(r.Item("UserName")), "", r.Item("UserName"))

            ' ToString gives an empty string for DBNull, so a null or empty SIM number leaves
            ' strPhoneNoSimCard with its previous value.
            If Not r.Item("PhoneNumberSimCard").ToString = "" Then
                strPhoneNoSimCard = CType(r.Item("PhoneNumberSimCard"), String)
            End If

            ' A null renewal date falls back to RegisteredDate. These three dates have no further
            ' null guard, so a null here ends the method through the Catch.
            dtpConnectionRenewalDate.Value = CType(IIf(IsDBNull(r.Item("RenewalDate")), r.Item("RegisteredDate"), r.Item("RenewalDate")), Date)
            dtpConnectionDate.Value = CType(r.Item("ActivatedDate"), Date)
            DtpBillingDate.Value = CType(r.Item("BillingDate"), Date)

            cmdOtherNetworks.SelectedValue = r.Item("PortExsistingNetworkID")

            ' Index 1 is Contract and index 2 is Pay as you go, matched without regard to case.
            ' Anything else, including null, selects index 0.
            If r.Item("PortExsistingTariffType").ToString = "Contract" Then
                cmbTariffType.SelectedIndex = 1
            ElseIf r.Item("PortExsistingTariffType").ToString = "Pay as you go" Then
                cmbTariffType.SelectedIndex = 2
            Else
                cmbTariffType.SelectedIndex = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try

    End Function

#End Region

End Class
