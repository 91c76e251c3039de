' The code keeps the form's credit check table in step with the connection being sold or edited:
' it decides whether a credit check row is needed, builds or refreshes that row from the form and
' the customer panel, and links connection rows to it through their CreditCheckID.
' SetCreditCheckDetails makes the decision and calls setCreditCheckTable. setCreditCheckTable adds
' any missing columns, fills the row, adds it if it is new, then writes its ID into the current
' dtConnection rows for iConnectionID. For tariff process 13 or the EE process, it also copies
' status, references and the MRC threshold onto every connection whose credit check carries that
' process. Small helpers turn system settings 6, 7 and 8 into checkbox flags, test for network
' sale IDs and drop proof rows not yet tied to a connection, and Option Compare Text makes this
' file's string comparisons text comparisons.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase


#Region " Methods "


    ''' <summary>
    ''' Chooses one of three outcomes: refresh or create the credit check row through
    ''' setCreditCheckTable, delete the existing check and unlink it, or do nothing. A new
    ''' connection and an edited connection follow separate branches, and several paths leave early
    ''' with Exit Sub.
    ''' </summary>
    Private Sub SetCreditCheckDetails()

        Try

            Dim dRow As DataRow
            Dim dCCRow As DataRow
            Dim drTypeRow() As DataRow
            Dim bIsPrePay As Boolean
            Dim dtemp As DataRow
            Dim drRow() As DataRow
            Dim iCreditCheckID As Integer = 0
            ' Indexing the Select result with (0) throws when no definition row matches
            ' iConnectionDefinitionID, and the Catch below passes that exception on to the caller.
            dCCRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" + iConnectionDefinitionID.ToString())(0)

            bIsPrePay = dCCRow("bPrePay")

            ' This runs before any path can reach setCreditCheckTable, which reads the panel's
            ' name, bank, employment and residential properties.
            Me.UcCustomerPanel2.GetCustomerdetails()

            If bIsEditConnection = False Then
                ' A new connection with credit status 1 and no successful prepay registration is
                ' settled entirely inside this block.
                If cmbCreditStatus.SelectedValue = 1 And mboolPrePayRegisterSucess = False Then


                    ' Only processes 11, 13 and the EE process build a row here. For any other
                    ' process, nothing is written, yet the Exit Sub below still ends the method.
                    If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                        Call setCreditCheckTable()

                    ElseIf intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                        Call setCreditCheckTable()

                    End If



                    ' Leaving here means the new-connection rule near the end of the method is
                    ' never tested for this case.
                    Exit Sub
                End If


            End If


            If bIsEditConnection = True Then
                ' CurrentRows leaves out deleted rows. The loop keeps the first non-null, nonzero
                ' CreditCheckID it finds, and iCreditCheckID stays 0 when no row has one.
                drRow = dtConnection.Select("ConnectionID=" + iConnectionID.ToString(), Nothing, DataViewRowState.CurrentRows)
                For iIndex As Integer = 0 To drRow.Length - 1
                    dtemp = drRow(iIndex)

                    If IsDBNull(dtemp("CreditCheckID")) = False AndAlso dtemp("CreditCheckID") <> 0 Then
                        iCreditCheckID = dtemp("CreditCheckID")
                        Exit For

                    End If
                Next


                drTypeRow = dtCreditCheck.Select("CreditCheckID=" + iCreditCheckID.ToString())


                ' A matching row means this connection already has a credit check to either remove
                ' or refresh.
                If drTypeRow.Length > 0 Then

                    dRow = drTypeRow(0)

                    ' The check is removed only when all three hold: no network sale ID,
                    ' auto-register unchecked and credit status 0. If any one fails, the existing
                    ' row is refreshed instead.
                    If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked = False And cmbCreditStatus.SelectedValue = 0 Then
                        ' On a DataRow that was only added, Delete removes it outright. On a row
                        ' loaded earlier, it marks the row Deleted.
                        dRow.Delete()
                        Dim drCon As DataRow
                        ' The connection rows are selected again and their CreditCheckID is set to
                        ' DBNull, so none of them points at the deleted check.
                        drRow = dtConnection.Select("ConnectionID=" + iConnectionID.ToString(), Nothing, DataViewRowState.CurrentRows)
                        For iIndex As Integer = 0 To drRow.Length - 1

                            drCon = drRow(iIndex)

                            drCon("CreditCheckID") = DBNull.Value

                        Next

                        Exit Sub

                    Else
                        Call setCreditCheckTable()

                    End If
                Else
                    ' No credit check row exists yet for this connection. A manual check with
                    ' status 0 creates nothing, a manual prepay check also creates nothing, and a
                    ' non-manual check always creates one.
                    If mbooIsManualCreditCheck = True Then
                        If cmbCreditStatus.SelectedValue = 0 Then
                            Exit Sub
                        End If
                        If bIsPrePay = False Then
                            Call setCreditCheckTable()
                        End If
                    Else
                        Call setCreditCheckTable()
                    End If

                End If


            Else

                ' For a new connection with auto-register ticked, a row is written only after a
                ' credit check or a prepay registration has succeeded.
                If chkRegisterConAuto.Checked = True And mboolCreditCheckSucsess = False And mboolPrePayRegisterSucess = False Then
                    Exit Sub
                Else
                    Call setCreditCheckTable()
                End If

            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sets mboolHasNetworkSale when any credit check row has a NetworkSaleID other than the empty
    ''' string. Any exception, such as dtCreditCheck being Nothing, leaves the flag False.
    ''' </summary>
    Private Sub HasNetworkSale()

        Try

            If dtCreditCheck.Select("NetworkSaleID<>''").Length > 0 Then
                mboolHasNetworkSale = True
            Else
                mboolHasNetworkSale = False
            End If


        Catch ex As Exception
            mboolHasNetworkSale = False
        End Try

    End Sub


    ''' <summary>
    ''' Fills one credit check row for the current connection and links the connection rows to it.
    ''' The row is either the one the connection already references or a new one. When the tariff
    ''' uses process 13 or the EE process, it then pushes the form's status fields to every
    ''' connection whose check row carries that process.
    ''' </summary>
    Private Sub setCreditCheckTable()
        Dim dRow As DataRow
        Dim dCCRow As DataRow
        Dim drTypeRow() As DataRow
        Dim iCreditCheckID As Integer = 0
        Dim bIsPrePay As Boolean

        Dim drRow() As DataRow
        Dim iIndex As Integer
        Dim dtemp As DataRow
        Dim iCreditCheckStatus As Integer = 0

        iCreditCheckID = 0
        iCreditCheckStatus = 0

        Try

            ' When no table exists yet, the schema of tblCreditCheck is cloned from the session's
            ' empty sale cache, so the table starts with no rows.
            If dtCreditCheck Is Nothing Then
                dtCreditCheck = cSession.dsSaleEmptyCache.Tables("tblCreditCheck").Clone()
            End If

            ' Each of the seven extra columns is added only when missing, so calling this method
            ' again does not fail on duplicate columns. A DataColumn created with only a name has
            ' type String, so values such as the checkbox Booleans are stored as text.
            If Not dtCreditCheck.Columns.Contains("ExistingNetowrkID") Then

                'ExistingCustomer
                Dim dc As New DataColumn("ExistingNetowrkID")
                dtCreditCheck.Columns.Add(dc)

            End If

            If Not dtCreditCheck.Columns.Contains("isExistingCustomerToNetwrok") Then


                Dim dc1 As New DataColumn("isExistingCustomerToNetwrok")
                dtCreditCheck.Columns.Add(dc1)
            End If

            If Not dtCreditCheck.Columns.Contains("GetShareConnection") Then


                Dim dc2 As New DataColumn("GetShareConnection")
                dtCreditCheck.Columns.Add(dc2)
            End If

            If Not dtCreditCheck.Columns.Contains("ConnectionType") Then

                Dim dc3 As New DataColumn("ConnectionType")
                dtCreditCheck.Columns.Add(dc3)
            End If

            If Not dtCreditCheck.Columns.Contains("OwnsCreditCard") Then


                Dim dc4 As New DataColumn("OwnsCreditCard")
                dtCreditCheck.Columns.Add(dc4)
            End If

            If Not dtCreditCheck.Columns.Contains("CurrentStackID") Then


                Dim dc5 As New DataColumn("CurrentStackID")
                dtCreditCheck.Columns.Add(dc5)
            End If


            If Not dtCreditCheck.Columns.Contains("ApplyMRCThreashold") Then


                Dim dc5 As New DataColumn("ApplyMRCThreashold")
                dtCreditCheck.Columns.Add(dc5)

            End If

            dCCRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" + iConnectionDefinitionID.ToString())(0)

            ' iCreditCheckStatus is overwritten on every row visited, so it ends with the value
            ' from the row that holds the ID, or from the last row. Example: row A has completed
            ' ID 2 and no check, and row B has completed ID 5 and check 7. The loop ends with
            ' status 5 and ID 7.
            drRow = dtConnection.Select("ConnectionID=" + iConnectionID.ToString(), Nothing, DataViewRowState.CurrentRows)
            For iIndex = 0 To drRow.Length - 1

                dtemp = drRow(iIndex)

                iCreditCheckStatus = CInt(IIf(IsDBNull(dtemp("CreditCheckCompletedID")), 0, dtemp("CreditCheckCompletedID")))

                If IsDBNull(dtemp("CreditCheckID")) = False AndAlso dtemp("CreditCheckID") <> 0 Then
                    iCreditCheckID = dtemp("CreditCheckID")
                    Exit For

                End If
            Next


            ' For any other tariff process, mintEbuisnessProcessID keeps whatever value it already
            ' had, and that value is written to the row further down.
            If intTariffEbusinessProcessID = 11 Then
                mintEbuisnessProcessID = 11

            ElseIf intTariffEbusinessProcessID = 13 Then
                mintEbuisnessProcessID = 13

            ElseIf intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                mintEbuisnessProcessID = EE_EBUSINESS_PROCESS_ID

            End If

            ' A new row stays detached until it is added near the end of the method, so every
            ' field is filled before the table sees it.
            drTypeRow = dtCreditCheck.Select("CreditCheckID=" + iCreditCheckID.ToString())
            If drTypeRow.Length = 0 Then
                dRow = dtCreditCheck.NewRow()
            Else
                dRow = drTypeRow(0)
            End If


            bIsPrePay = dCCRow("bPrePay")
            ' A threshold no network credit check has set is the Char's NUL, which no saved row can carry.
            dRow("ApplyMRCThreashold") = IIf(Me.ApplyMRCThreshold = ControlChars.NullChar, DBNull.Value, Me.ApplyMRCThreshold)
            dRow("CurrentStackID") = Me.mCurrentStackID
            dRow("ExistingNetowrkID") = cmbUpgradeType.SelectedValue
            dRow("isExistingCustomerToNetwrok") = chkExistingCustomerf.Checked
            dRow("GetShareConnection") = chkSharer.Checked
            dRow("ConnectionType") = tConnectionType.ToString
            ' This stores the combo's position in its list, not a value from it.
            dRow("OwnsCreditCard") = cmbOwnsCreditCardf.SelectedIndex
            dRow("CreaditCheckDate") = Now
            dRow("CustomerID") = iCustomerID
            dRow("ServiceProviderID") = dCCRow("ServiceProviderID")
            dRow("ConnectionDefinitionID") = iConnectionDefinitionID
            dRow("SiteID") = cSession.LogedInSiteID
            dRow("NumberOfHandsets") = 1
            ' Empty text counts as 1 connection, and text such as "3" gives 3. Text that is not a
            ' number makes CInt throw, and the exception is rethrown.
            dRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
            dRow("Notes") = ""
            ' A prepay sale always records status 0, whatever the credit status combo shows.
            If bIsPrePay = True Then
                dRow("CreditCheckStatusID") = 0
            Else
                dRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
            End If


            dRow("CreditChecked") = mboolCreditCheckSucsess
            dRow("PrepayRegisted") = mboolPrePayRegisterSucess
            dRow("PassReference") = 0
            dRow("ResidentialHistoryDetailID") = 0
            dRow("ResidentialStatus") = UcCustomerPanel2.ResidentialStatus
            dRow("EmploymentStatusID") = UcCustomerPanel2.EmploymentStatus
            dRow("MaritalStatusID") = UcCustomerPanel2.MaritialStatus
            dRow("Employer") = ""
            dRow("EmploymentDuration") = mintTotalMonthsTimeWithEmployer
            dRow("NumberOfCreditCards") = 0
            dRow("BankAccountName") = UcCustomerPanel2.AccountHolderName
            dRow("BannkSortCode") = UcCustomerPanel2.BankSortCode
            dRow("BankAccountNumber") = UcCustomerPanel2.BankAccountNumber

            ' Months and years are combined into total months. For example, months "4" and years
            ' "2" give 4 + 2 × 12 = 28. When both are empty, BankDuration is left as it was on a
            ' reused row.
            If UcCustomerPanel2.MonthsBank <> "" Or UcCustomerPanel2.YearsBank <> "" Then
                Dim iBank As Integer = 0
                iBank = Convert.ToInt32(IIf(UcCustomerPanel2.MonthsBank = "", 0, UcCustomerPanel2.MonthsBank)) + (Convert.ToInt32(IIf(UcCustomerPanel2.YearsBank = "", 0, UcCustomerPanel2.YearsBank)) * 12)
                dRow("BankDuration") = iBank
            End If

            dRow("PurchaseOrderExists") = 0
            ' SelectedIndex 0 gives "DirectDebit". Any other index, including -1 when nothing is
            ' chosen, gives "BillMe".
            dRow("PaymentType") = IIf((cmbPaymentBy.SelectedIndex = 0), "DirectDebit", "BillMe")
            dRow("TradingDuration") = ""
            dRow("DirectContactID") = 0
            dRow("DirectResidentialAddressHistoryID") = 0
            dRow("AccountNumber") = ""
            dRow("PhoneNumber") = UcCustomerPanel2.PhoneNo
            dRow("EBusinessCopy") = ""
            dRow("Title") = UcCustomerPanel2.Title
            dRow("Initials") = ""
            dRow("FirstName") = UcCustomerPanel2.FirstName
            dRow("MiddleName") = ""
            dRow("LastName") = UcCustomerPanel2.LastName
            dRow("Address1") = mCurrentFullAddress
            dRow("Address2") = mPreviousFullAddress
            dRow("Address3") = mPreviousPreviousFullAddress
            dRow("EBusinessProcessID") = mintEbuisnessProcessID
            dRow("EmploymentTypeID") = UcCustomerPanel2.EmploymentType
            ' The check row keeps ConnectionID null. The link runs the other way, through each
            ' connection row's CreditCheckID.
            dRow("ConnectionID") = DBNull.Value
            dRow("NetworkSaleID") = mstrNetworkSaleID
            dRow("DepositTaken") = Me.mboolDepositTakenSucsess
            dRow("RegisterdHandset") = Me.mintRegisterdHandsetID
            dRow("RegisterdTariff") = Me.mintRegisterdTariffID
            dRow("RegisterdCustomerID") = Me.mintRegisteredCustomerID
            dRow("RegisterdAddtions") = Me.mintRegisteredaddtionsCount

            dRow("UID") = Me.mstrEbuisnessUID
            dRow("Pass") = Me.mstrEbuisnessPass
            dRow("DepItem") = Me.mDepItemID
            dRow("url") = Me.mstrEBuisnessUrl


            dRow("isPrePay") = bIsPrePay
            ' A DBNull serial number is stored as an empty string, and any other value is stored
            ' as its text.
            dRow("iccid") = IIf(IsDBNull(strSerialNo), String.Empty, strSerialNo.ToString())
            dRow("msisdn") = txtPhoneNo.Text.ToString()
            dRow("imei") = strIMEI.ToString()
            If bIsPrePay = True Then
                dRow("DepositAmt") = 0
            Else
                ' For a non-prepay sale, the deposit is parsed from the label text, and an empty
                ' label counts as 0.
                dRow("DepositAmt") = Convert.ToDecimal(IIf(lblDeposit.Text = "", 0, lblDeposit.Text))
            End If

            dRow("isManual") = mbooIsManualCreditCheck
            dRow("CreatedDate") = Now
            dRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            ' Only a new row is added to the table. Its CreditCheckID is read after Add, so any
            ' value the table assigns on adding is the one written to the connections. A reused
            ' row already supplied iCreditCheckID in the earlier loop.
            If drTypeRow.Length = 0 Then
                dtCreditCheck.Rows.Add(dRow)
                iCreditCheckID = dRow("CreditCheckID")
            End If

            Dim drCon() As DataRow
            Dim drConRow As DataRow
            Dim i As Integer
            ' Every current row of this connection gets the ID, including rows the earlier search
            ' passed over.
            drCon = dtConnection.Select("ConnectionID=" + iConnectionID.ToString(), Nothing, DataViewRowState.CurrentRows)
            For i = 0 To drCon.Length - 1
                drConRow = drCon(i)
                drConRow("CreditCheckID") = iCreditCheckID
            Next




            ' This walks every current connection in the table, not only the current one. Each row whose
            ' credit check has process 13 gets the current form values, but only when a credit
            ' status above 0 is chosen.
            If intTariffEbusinessProcessID = 13 Then


                For Each drConne As DataRow In dtConnection.Select("", Nothing, DataViewRowState.CurrentRows)

                    If IsDBNull(drConne("CreditCheckID")) = False AndAlso drConne("CreditCheckID") <> 0 Then

                        ' iCreditCheckID is reused here for each connection in turn. The current
                        ' connection was already linked above.
                        iCreditCheckID = drConne("CreditCheckID")

                        drTypeRow = dtCreditCheck.Select("CreditCheckID=" + iCreditCheckID.ToString())
                        If drTypeRow.Length > 0 Then

                            dRow = drTypeRow(0)
                            ' Only check rows written under process 13 are touched. Check rows for
                            ' other processes are left unchanged, even when their connection is
                            ' visited.
                            If dRow("EBusinessProcessID") = 13 Then

                                If cmbCreditStatus.SelectedValue > 0 Then
                                    'these prepays details in network no need to sumbit as adown payment
                                    drConne("CreditCheckCompletedID") = iCreditCheckStatus
                                    drConne("CreditCheckReference") = txtCreditReference.Text.Trim
                                    drConne("NetworkVendorTransactionID") = Me.strVendorTransactionID

                                    If strVendorTransactionID <> "" Then
                                        drConne("Reference") = strVendorTransactionID
                                    End If
                                    dRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))

                                    ' For prepay, both the check and the connection record a
                                    ' result of 0, and the connection's NumberOfConnection is also
                                    ' set to 0.
                                    If bIsPrePay = True Then
                                        dRow("CreditCheckStatusID") = 0
                                        drConne("CreditCheckResult") = 0
                                        drConne("NumberOfConnection") = 0
                                    Else
                                        dRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
                                        drConne("CreditCheckResult") = cmbCreditStatus.SelectedValue
                                        drConne("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If


                                    dRow("CreditChecked") = mboolCreditCheckSucsess
                                    dRow("PaymentType") = IIf((cmbPaymentBy.SelectedIndex = 0), "DirectDebit", "BillMe")
                                    dRow("isManual") = False
                                    dRow("CreatedDate") = Now
                                    dRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    dRow("Notes") = txtNotes.Text
                                    ' The column is created on first use with only a name, so it
                                    ' has type String and holds the decimal as text.
                                    If dRow.Table.Columns.Contains("MaxMRCThreshold") = False Then
                                        dRow.Table.Columns.Add("MaxMRCThreshold")
                                    End If
                                    Dim maxmrc As Decimal = 0
                                    ' The currency symbol is stripped before conversion, so
                                    ' "£12.50" with symbol "£" gives 12.5. Empty or non-numeric
                                    ' text makes CType throw, and the exception is rethrown.
                                    maxmrc = CType(txtMaxMRC.Text.Trim.Replace(cSession.CurrencySymbol, ""), Decimal)
                                    dRow("MaxMRCThreshold") = maxmrc

                                End If

                            End If

                        End If
                    End If

                Next

            End If

            ' This block repeats the process 13 block step for step. It matches connections whose
            ' credit check row has EBusinessProcessID equal to EE_EBUSINESS_PROCESS_ID.
            If intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then

                For Each drConne As DataRow In dtConnection.Select("", Nothing, DataViewRowState.CurrentRows)

                    If IsDBNull(drConne("CreditCheckID")) = False AndAlso drConne("CreditCheckID") <> 0 Then

                        iCreditCheckID = drConne("CreditCheckID")

                        drTypeRow = dtCreditCheck.Select("CreditCheckID=" + iCreditCheckID.ToString())
                        If drTypeRow.Length > 0 Then

                            dRow = drTypeRow(0)
                            ' Connections whose check belongs to another process are skipped, even
                            ' though every current connection is visited.
                            If dRow("EBusinessProcessID") = EE_EBUSINESS_PROCESS_ID Then

                                If cmbCreditStatus.SelectedValue > 0 Then
                                    'these prepays details in network no need to sumbit as adown payment
                                    drConne("CreditCheckCompletedID") = iCreditCheckStatus
                                    drConne("CreditCheckReference") = txtCreditReference.Text.Trim
                                    drConne("NetworkVendorTransactionID") = Me.strVendorTransactionID

                                    If strVendorTransactionID <> "" Then
                                        drConne("Reference") = strVendorTransactionID
                                    End If
                                    dRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))

                                    If bIsPrePay = True Then
                                        dRow("CreditCheckStatusID") = 0
                                        drConne("CreditCheckResult") = 0
                                        drConne("NumberOfConnection") = 0
                                    Else
                                        dRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
                                        drConne("CreditCheckResult") = cmbCreditStatus.SelectedValue
                                        drConne("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If


                                    dRow("CreditChecked") = mboolCreditCheckSucsess
                                    dRow("PaymentType") = IIf((cmbPaymentBy.SelectedIndex = 0), "DirectDebit", "BillMe")
                                    dRow("isManual") = False
                                    dRow("CreatedDate") = Now
                                    dRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    dRow("Notes") = txtNotes.Text
                                    If dRow.Table.Columns.Contains("MaxMRCThreshold") = False Then
                                        dRow.Table.Columns.Add("MaxMRCThreshold")
                                    End If
                                    Dim maxmrc As Decimal = 0
                                    ' The same symbol-stripping conversion as in the process 13
                                    ' block applies, with the same exception on text that is not a
                                    ' number.
                                    maxmrc = CType(txtMaxMRC.Text.Trim.Replace(cSession.CurrencySymbol, ""), Decimal)
                                    dRow("MaxMRCThreshold") = maxmrc

                                End If

                            End If

                        End If
                    End If

                Next

            End If


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Sets mboolSetInvoiceCheckBox when system setting 6 has a Value above 0. A missing setting
    ''' row counts as 0, and a Value that CInt cannot convert lands in the Catch, leaving the flag
    ''' False.
    ''' </summary>
    Private Sub SetInvoiceCheckBox()
        Dim iCheck As Integer
        Try
            ' The setting table is queried twice: once to test that the row exists and once to
            ' read its Value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iCheck = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            Else
                iCheck = 0
            End If

            If iCheck > 0 Then
                mboolSetInvoiceCheckBox = True
            Else
                mboolSetInvoiceCheckBox = False
            End If


        Catch ex As Exception
            mboolSetInvoiceCheckBox = False
        End Try
    End Sub


    ''' <summary>
    ''' Needs both system setting 8 above 0 and at least one row in dtInsurance. If dtInsurance is
    ''' Nothing, the exception is caught and the flag becomes False.
    ''' </summary>
    Private Sub SetInsuranceCheckBox()
        Dim iCheck As Integer
        Try

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8").Length > 0 Then
                iCheck = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8")(0)("Value"))
            Else
                iCheck = 0
            End If

            If iCheck > 0 Then
                If dtInsurance.Rows.Count > 0 Then
                    mboolSetInsuranceCheckBox = True
                Else
                    mboolSetInsuranceCheckBox = False
                End If
            Else
                mboolSetInsuranceCheckBox = False

            End If


        Catch ex As Exception
            mboolSetInsuranceCheckBox = False
        End Try
    End Sub

    ''' <summary>
    ''' Needs both system setting 7 above 0 and at least one connection component with CashBack
    ''' greater than 0.
    ''' </summary>
    Private Sub SetCashBackCheckBox()
        Dim iCheck As Integer
        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                iCheck = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
            Else
                iCheck = 0
            End If

            If iCheck > 0 Then
                If dtConnectionComponent.Select("CashBack>0").Length > 0 Then
                    mboolSetCashbackCheckBox = True
                Else
                    mboolSetCashbackCheckBox = False
                End If
            Else
                mboolSetCashbackCheckBox = False

            End If


        Catch ex As Exception
            mboolSetCashbackCheckBox = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes proof rows that have no ConnectionID yet. Unlike the checkbox helpers, this method
    ''' reports a failure in a message box instead of silently setting a flag.
    ''' </summary>
    Private Sub ClearNewlyAddedProof()

        Try

            ' Select returns an array, so deleting rows inside the loop does not disturb the
            ' enumeration. Added rows vanish at once, while loaded rows are marked Deleted.
            For Each drConnectionProof As DataRow In dtProofConnection.Select("ConnectionID IS NULL")
                drConnectionProof.Delete()
            Next


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

End Class
