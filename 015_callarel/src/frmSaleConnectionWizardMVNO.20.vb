' Keeps the wizard's in-memory credit check table in step with the connection being created or
' edited, and derives several form flags from the session's system settings. SetCreditCheckDetails
' decides whether to skip, delete or write the credit check row. It bases this on edit mode, the
' credit status combo, the prepay and auto-register flags and the tariff's e-business process ID.
' setCreditCheckTable does the writing and links the row to the current connection's rows; for
' process IDs 11 and 13 it also refreshes other connections that share such a check.
' Validate3SaleBeforeCancel reports whether the wizard may proceed, cancelling a network sale or
' forcing a credit check first. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports Calritro.Reports.Sale
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.Shared
Imports System.Web

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "functions and methods"
#Region "common"

    ''' <summary>
    ''' Decides whether the credit check row for the current connection is skipped, removed or
    ''' written through setCreditCheckTable. For a new connection with status 0 and no prepay
    ''' registration, only tariff process IDs 11, 13 and 15 get a row. Any other new connection gets
    ''' a row unless auto-register is ticked and neither the credit check nor the prepay
    ''' registration succeeded. An edited connection reuses the check already linked to it.
    ''' </summary>
    Private Sub SetCreditCheckDetails()
        Try

            Dim blnIsPrepay As Boolean
            ' Takes the first matching definition row. If the ID has no row, indexing with (0)
            ' throws and the Catch rethrows, so a loaded definition is a precondition.
            Dim drConnectionDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" + CStr(iConnectionDefinitionID))(0)

            blnIsPrepay = drConnectionDef("bPrePay")
            ' Called before any branch can reach setCreditCheckTable, which reads title, names,
            ' phone, bank and employment values from this panel.
            Me.UcCustomerPanel2.GetCustomerdetails()

            Dim CreditCheckID As Integer = 0

            If Not bIsEditConnection Then
                ' no credit check before registering the sale
                If cmbCreditStatus.SelectedValue = 0 And Not mboolPrePayRegisterSucess Then
                    ' The empty branches for 11, 13 and 15 let those processes reach
                    ' setCreditCheckTable. Every other process exits here with no row written.
                    If intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13 Then
                    ElseIf intTariffEbusinessProcessID = 15 Then
                    Else
                        Exit Sub

                    End If
                    setCreditCheckTable()

                    Exit Sub
                End If
            End If


            If bIsEditConnection Then
                ' Takes the CreditCheckID of the first current row with a non-null, non-zero
                ' value. If no row has one, CreditCheckID stays 0 and the lookup below finds a row
                ' only if the table holds one with ID 0.
                Dim drConnection() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To drConnection.Length - 1
                    Dim drConn As DataRow = drConnection(i)
                    If Not IsDBNull(drConn("CreditCheckID")) AndAlso drConn("CreditCheckID") <> 0 Then
                        CreditCheckID = drConn("CreditCheckID")
                        Exit For
                    End If
                Next

                Dim DrCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID=" & CreditCheckID)
                If DrCreditCheck.Length > 0 Then

                    Dim DrCredit As DataRow = DrCreditCheck(0)
                    ' With no network sale ID, auto-register off and status 0, the check row is
                    ' deleted. Every current row of this connection then has CreditCheckID cleared
                    ' to DBNull, so none points at the deleted row.
                    If mstrNetworkSaleID = "" And Not chkRegisterConAuto.Checked And cmbCreditStatus.SelectedValue = 0 Then
                        DrCredit.Delete()

                        Dim drConnection1() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

                        For m As Integer = 0 To drConnection1.Length - 1
                            Dim drConnection111 As DataRow = drConnection1(m)

                            drConnection111("CreditCheckID") = DBNull.Value

                        Next
                        Exit Sub
                    Else
                        setCreditCheckTable()
                    End If

                ElseIf mbooIsManualCreditCheck = True Then
                    ' This is a manual check with no linked row. Status 0 writes nothing;
                    ' otherwise a row is written only for a non-prepay definition, so a manual
                    ' prepay check is left unwritten.
                    If cmbCreditStatus.SelectedValue = 0 Then
                        Exit Sub
                    ElseIf blnIsPrepay = False Then
                        setCreditCheckTable()
                    End If
                Else
                    ' A non-manual check with no linked row always gets a fresh row.
                    setCreditCheckTable()
                End If

            Else
                ' A new connection reaches here only when the status is non-zero or prepay
                ' registration succeeded. With auto-register ticked, a row is written only once
                ' the credit check or the prepay registration has succeeded.
                If chkRegisterConAuto.Checked = True And mboolCreditCheckSucsess = False And mboolPrePayRegisterSucess = False Then
                    Exit Sub
                Else
                    setCreditCheckTable()
                End If


            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Sets mboolHasNetworkSale when any credit check row has a non-empty NetworkSaleID; DBNull
    ''' values never satisfy the &lt;&gt;'' filter. Any exception, for example when dtCreditCheck is
    ''' Nothing, leaves the flag False.
    ''' </summary>
    Private Sub HasNetworkSale()
        Try

            If (dtCreditCheck.Select("NetworkSaleID<>''").Length > 0) Then
                mboolHasNetworkSale = True
            Else
                mboolHasNetworkSale = False
            End If
        Catch ex As Exception
            mboolHasNetworkSale = False
        End Try

    End Sub
    ''' <summary>
    ''' Creates or updates the credit check row for the current connection from the form controls,
    ''' the customer panel and the wizard's registration state. It then stamps the row's ID on that
    ''' connection's rows. For process IDs 11 and 13 it also pushes the current results onto other
    ''' connections whose linked check belongs to the same process.
    ''' </summary>
    Private Sub setCreditCheckTable()
        Dim drCreditCheck As DataRow, drConDef As DataRow, drCreditCheckNew() As DataRow, CreditCheckID As Integer = 0, CreditCheckCompleteId As Integer = 0
        Dim blnIsPrepay As Boolean
        Try
            Dim drCredited As DataRow
            If dtCreditCheck Is Nothing Then
                ' Clone copies the cached table's schema without its rows, so the first call gets
                ' an empty table ready for NewRow.
                dtCreditCheck = cSession.dsSaleEmptyCache.Tables("tblCreditCheck").Clone()
            End If
            drConDef = dtConnectionDefinition.Select("ConnectionDefinitionID=" + CStr(Me.iConnectionDefinitionID))(0)

            Dim drConnection() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
            ' Walks the connection's current rows until the first non-zero CreditCheckID.
            ' CreditCheckCompleteId keeps the value from the row where the loop stops, or from the
            ' last row when none has a check; DBNull becomes 0.
            For m As Integer = 0 To drConnection.Length - 1
                Dim drConnection1 As DataRow = drConnection(m)
                ' save the CreditCheckID Ref from the first credit check

                CreditCheckCompleteId = IIf(IsDBNull(drConnection1("CreditCheckCompletedID")), 0, drConnection1("CreditCheckCompletedID"))

                If Not IsDBNull(drConnection1("CreditCheckID")) AndAlso drConnection1("CreditCheckID") <> 0 Then
                    CreditCheckID = drConnection1("CreditCheckID")
                    Exit For
                End If
            Next


            ' mintEbuisnessProcessID follows the tariff only for 11, 13 and 15. For any other
            ' tariff process it keeps its previous value, which is still written to
            ' EBusinessProcessID below.
            If intTariffEbusinessProcessID = 11 Then
                mintEbuisnessProcessID = 11
            ElseIf intTariffEbusinessProcessID = 13 Then
                mintEbuisnessProcessID = 13
            ElseIf intTariffEbusinessProcessID = 15 Then
                mintEbuisnessProcessID = 15
            End If
            drCreditCheckNew = dtCreditCheck.Select("CreditCheckID=" & CreditCheckID)

            ' With no matching row, a new detached row is built and added only at the end. An
            ' existing row is edited in place, so each call overwrites every field set below.
            If drCreditCheckNew.Length = 0 Then
                drCreditCheck = dtCreditCheck.NewRow()
            Else
                drCreditCheck = drCreditCheckNew(0)
            End If
            blnIsPrepay = drConDef("bPrePay")
            drCreditCheck("CreaditCheckDate") = Now()
            drCreditCheck("CustomerID") = Me.iCustomerID
            drCreditCheck("ServiceProviderID") = drConDef("ServiceProviderID")
            drCreditCheck("ConnectionDefinitionID") = Me.iConnectionDefinitionID
            drCreditCheck("SiteID") = cSession.LogedInSiteID
            drCreditCheck("NumberOfHandsets") = 1
            ' A blank field defaults to 1 connection. Non-numeric text makes CInt throw, and the
            ' Catch rethrows it.
            drCreditCheck("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
            drCreditCheck("Notes") = ""

            ' A prepay definition always stores status 0, whatever the combo shows.
            If blnIsPrepay Then
                drCreditCheck("CreditCheckStatusID") = 0
            Else
                drCreditCheck("CreditCheckStatusID") = Me.cmbCreditStatus.SelectedValue
            End If

            drCreditCheck("CreditChecked") = mboolCreditCheckSucsess
            drCreditCheck("PrepayRegisted") = mboolPrePayRegisterSucess
            drCreditCheck("PassReference") = 0

            drCreditCheck("ResidentialHistoryDetailID") = 0
            drCreditCheck("ResidentialStatus") = Me.UcCustomerPanel2.ResidentialStatus
            drCreditCheck("EmploymentStatusID") = Me.UcCustomerPanel2.EmploymentStatus
            drCreditCheck("MaritalStatusID") = Me.UcCustomerPanel2.MaritialStatus
            drCreditCheck("Employer") = ""
            drCreditCheck("EmploymentDuration") = mintTotalMonthsTimeWithEmployer
            drCreditCheck("NumberOfCreditCards") = 0
            drCreditCheck("BankAccountName") = Me.UcCustomerPanel2.AccountHolderName
            drCreditCheck("BannkSortCode") = Me.UcCustomerPanel2.BankSortCode
            drCreditCheck("BankAccountNumber") = Me.UcCustomerPanel2.BankAccountNumber
            ' BankDuration is in months; for example, months "3" and years "2" give 3 + 2 * 12 =
            ' 27. A blank part counts as 0, and when both parts are blank BankDuration is left as
            ' it was.
            If Me.UcCustomerPanel2.MonthsBank <> "" Or Me.UcCustomerPanel2.YearsBank <> "" Then
                Dim intbankduration As Integer = 0
                intbankduration = Convert.ToInt32(IIf(Me.UcCustomerPanel2.MonthsBank = "", 0, Me.UcCustomerPanel2.MonthsBank)) + Convert.ToInt32(IIf(Me.UcCustomerPanel2.YearsBank = "", 0, Me.UcCustomerPanel2.YearsBank)) * 12
                drCreditCheck("BankDuration") = intbankduration
            End If
            drCreditCheck("PurchaseOrderExists") = 0
            drCreditCheck("PaymentType") = IIf(optDirectDebit.Checked, "DirectDebit", "BillMe")
            drCreditCheck("TradingDuration") = ""
            drCreditCheck("DirectContactID") = 0
            drCreditCheck("DirectResidentialAddressHistoryID") = 0
            drCreditCheck("AccountNumber") = ""
            drCreditCheck("PhoneNumber") = Me.UcCustomerPanel2.PhoneNo
            drCreditCheck("EBusinessCopy") = ""
            drCreditCheck("Title") = Me.UcCustomerPanel2.Title
            drCreditCheck("Initials") = ""
            drCreditCheck("FirstName") = Me.UcCustomerPanel2.FirstName
            drCreditCheck("MiddleName") = ""
            drCreditCheck("LastName") = Me.UcCustomerPanel2.LastName

            drCreditCheck("Address1") = Me.mCurrentFullAddress
            drCreditCheck("Address2") = Me.mPreviousFullAddress
            drCreditCheck("Address3") = Me.mPreviousPreviousFullAddress
            drCreditCheck("EBusinessProcessID") = Me.mintEbuisnessProcessID
            drCreditCheck("EmploymentTypeID") = Me.UcCustomerPanel2.EmploymentType
            drCreditCheck("ConnectionID") = System.DBNull.Value

            drCreditCheck("NetworkSaleID") = Me.mstrNetworkSaleID
            drCreditCheck("DepositTaken") = mboolDepositTakenSucsess
            drCreditCheck("RegisterdHandset") = mintRegisterdHandsetID
            drCreditCheck("RegisterdTariff") = mintRegisterdTariffID
            drCreditCheck("RegisterdCustomerID") = mintRegisteredCustomerID
            drCreditCheck("RegisterdAddtions") = mintRegisteredaddtionsCount
            drCreditCheck("UID") = mstrEbuisnessUID
            drCreditCheck("Pass") = mstrEbuisnessPass
            drCreditCheck("DepItem") = mDepItemID
            drCreditCheck("url") = mstrEBuisnessUrl


            drCreditCheck("isPrePay") = blnIsPrepay
            ' A DBNull serial is stored as an empty string; otherwise its text is used.
            drCreditCheck("iccid") = IIf(IsDBNull(strSerialNo), String.Empty, strSerialNo.ToString)
            drCreditCheck("msisdn") = txtPhoneNo.Text.ToString
            drCreditCheck("imei") = strIMEI.ToString
            ' Prepay stores no deposit; otherwise a blank deposit box means 0.
            If blnIsPrepay Then
                drCreditCheck("DepositAmt") = 0
            Else
                drCreditCheck("DepositAmt") = Convert.ToDecimal(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))
            End If

            drCreditCheck("DepositRef") = DepRef.Text
            drCreditCheck("RoamingAuthorised") = chkRomingAuth.Checked
            drCreditCheck("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
            drCreditCheck("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
            drCreditCheck("ReasonText") = Me.txtreason.Text
            drCreditCheck("isManual") = mbooIsManualCreditCheck
            drCreditCheck("CreatedDate") = DateAndTime.Now
            drCreditCheck("CreatedEmployeeID") = cSession.LogedInEmployeeID

            ' A new row is added only here, after all fields are filled, and its CreditCheckID is
            ' read back after the add. An existing row keeps the ID found in the first loop.
            If drCreditCheckNew.Length = 0 Then
                dtCreditCheck.Rows.Add(drCreditCheck)
                CreditCheckID = drCreditCheck("CreditCheckID")
            End If
            ' Every current row of this connection is pointed at the check, including rows that
            ' already held the same ID.
            Dim drConnection2() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
            For m As Integer = 0 To drConnection2.Length - 1
                Dim drConnection2m As DataRow = drConnection2(m)

                drConnection2m("CreditCheckID") = CreditCheckID

            Next
            ' Process 11 branch, run when the current connection is not type 2. Across all current
            ' non-type-2 connection rows, any row whose linked check also has EBusinessProcessID
            ' 11 receives the latest results. CreditCheckID and drCreditCheckNew are reused as
            ' loop variables from here on.
            If intTariffEbusinessProcessID = 11 And Not iConnectionTypeID = 2 Then
                Dim drConnection3() As DataRow = dtConnection.Select("ConnectionTypeID<>" & 2, Nothing, DataViewRowState.CurrentRows)
                For m As Integer = 0 To drConnection3.Length - 1
                    Dim drConnection4 As DataRow = drConnection3(m)
                    If Not IsDBNull(drConnection4("CreditCheckID")) AndAlso drConnection4("CreditCheckID") <> 0 Then
                        CreditCheckID = drConnection4("CreditCheckID")
                        drCreditCheckNew = dtCreditCheck.Select("CreditCheckID=" & CreditCheckID)
                        If drCreditCheckNew.Length <> 0 Then
                            drCredited = drCreditCheckNew(0)
                            If drCredited("EBusinessProcessID") = 11 Then

                                ' status from the combo box is more reliable than mboolCreditCheckSucsess

                                If cmbCreditStatus.SelectedValue > 0 Then
                                    ' The connection row gets the completion ID captured in the
                                    ' first loop, the trimmed credit reference and the vendor
                                    ' transaction ID. Reference is overwritten even when the
                                    ' vendor ID is empty.
                                    drConnection4("CreditCheckCompletedID") = CreditCheckCompleteId
                                    drConnection4("CreditCheckReference") = Me.txtCreditReference.Text.Trim
                                    drConnection4("NetworkVendorTransactionID") = strVendorTransactionID
                                    drConnection4("Reference") = strVendorTransactionID

                                    drCredited("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    ' Prepay forces the check status, the connection's
                                    ' CreditCheckResult and its NumberOfConnection to 0. Otherwise
                                    ' both rows take the combo status and the requested count,
                                    ' which defaults to 1.
                                    If blnIsPrepay Then
                                        drCredited("CreditCheckStatusID") = 0
                                        drConnection4("CreditCheckResult") = 0
                                        drConnection4("NumberOfConnection") = 0
                                    Else
                                        drCredited("CreditCheckStatusID") = Me.cmbCreditStatus.SelectedValue
                                        drConnection4("CreditCheckResult") = Me.cmbCreditStatus.SelectedValue
                                        drConnection4("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If

                                    drCredited("CreditChecked") = mboolCreditCheckSucsess
                                    drCredited("PaymentType") = IIf(optDirectDebit.Checked, "DirectDebit", "BillMe")
                                    drCredited("DepositRef") = DepRef.Text
                                    drCredited("RoamingAuthorised") = chkRomingAuth.Checked
                                    drCredited("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
                                    drCredited("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
                                    drCredited("ReasonText") = txtreason.Text
                                    drCredited("isManual") = mbooIsManualCreditCheck
                                    drCredited("CreatedDate") = DateAndTime.Now
                                    drCredited("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drCredited("Notes") = txtNotes.Text
                                End If

                            End If

                        End If
                    End If

                Next
            End If
            ' Process 13 branch, the same refresh as for 11. The one difference is that an
            ' existing Reference is kept when strVendorTransactionID is empty.
            If intTariffEbusinessProcessID = 13 And Not iConnectionTypeID = 2 Then
                Dim drConnection3() As DataRow = dtConnection.Select("ConnectionTypeID<>" & 2, Nothing, DataViewRowState.CurrentRows)
                For m As Integer = 0 To drConnection3.Length - 1
                    Dim drConnection4 As DataRow = drConnection3(m)
                    If Not IsDBNull(drConnection4("CreditCheckID")) AndAlso drConnection4("CreditCheckID") <> 0 Then
                        CreditCheckID = drConnection4("CreditCheckID")
                        drCreditCheckNew = dtCreditCheck.Select("CreditCheckID=" & CreditCheckID)
                        If drCreditCheckNew.Length <> 0 Then
                            drCredited = drCreditCheckNew(0)
                            If drCredited("EBusinessProcessID") = 13 Then

                                If cmbCreditStatus.SelectedValue > 0 Then
                                    drConnection4("CreditCheckCompletedID") = CreditCheckCompleteId
                                    drConnection4("CreditCheckReference") = Me.txtCreditReference.Text.Trim
                                    drConnection4("NetworkVendorTransactionID") = strVendorTransactionID
                                    If strVendorTransactionID <> "" Then
                                        drConnection4("Reference") = strVendorTransactionID
                                    End If
                                    drCredited("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))

                                    If blnIsPrepay Then
                                        drCredited("CreditCheckStatusID") = 0
                                        drConnection4("CreditCheckResult") = 0
                                        drConnection4("NumberOfConnection") = 0
                                    Else
                                        drCredited("CreditCheckStatusID") = Me.cmbCreditStatus.SelectedValue
                                        drConnection4("CreditCheckResult") = Me.cmbCreditStatus.SelectedValue
                                        drConnection4("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If

                                    drCredited("CreditChecked") = mboolCreditCheckSucsess
                                    drCredited("PaymentType") = IIf(optDirectDebit.Checked, "DirectDebit", "BillMe")
                                    drCredited("DepositRef") = DepRef.Text
                                    drCredited("RoamingAuthorised") = chkRomingAuth.Checked
                                    drCredited("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
                                    drCredited("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))

                                    drCredited("ReasonText") = txtreason.Text
                                    drCredited("isManual") = mbooIsManualCreditCheck
                                    drCredited("CreatedDate") = DateAndTime.Now
                                    drCredited("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drCredited("Notes") = txtNotes.Text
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
    ''' Sets mboolSetInvoiceCheckBox from system setting 6, turning it on when Value is positive. A
    ''' missing setting, 0, a negative value or any exception turns it off; one example is a Value
    ''' that cannot convert to Integer.
    ''' </summary>
    Private Sub SetInvoiceCheckBox()
        Try
            Dim intInvoiceUseNetworkConnection As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                intInvoiceUseNetworkConnection = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                intInvoiceUseNetworkConnection = 0
            End If

            If intInvoiceUseNetworkConnection > 0 Then

                mboolSetInvoiceCheckBox = True
            Else
                mboolSetInvoiceCheckBox = False
            End If
        Catch ex As Exception
            mboolSetInvoiceCheckBox = False
        End Try

    End Sub
    ''' <summary>
    ''' Needs both a positive Value for system setting 8 and at least one row in dtInsurance. Every
    ''' other outcome, including any exception, leaves mboolSetInsuranceCheckBox False.
    ''' </summary>
    Private Sub SetInsuranceCheckBox()
        Try
            Dim intInsuranceUseNetworkConnection As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8").Length > 0 Then
                intInsuranceUseNetworkConnection = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8")(0)("Value")
            Else
                intInsuranceUseNetworkConnection = 0
            End If

            If intInsuranceUseNetworkConnection > 0 Then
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
    ''' Needs both a positive Value for system setting 7 and at least one connection component with
    ''' CashBack above 0. Otherwise, or on any exception, mboolSetCashbackCheckBox is False.
    ''' </summary>
    Private Sub SetCashBackCheckBox()
        Try
            Dim intCashBackUseNetworkConnection As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                intCashBackUseNetworkConnection = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value")
            Else
                intCashBackUseNetworkConnection = 0
            End If

            If intCashBackUseNetworkConnection > 0 Then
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
    ''' Deletes proof rows not yet tied to a connection, meaning ConnectionID is null. Select
    ''' returns a separate array, so deleting inside the loop does not disturb the iteration. Errors
    ''' are shown in a message box rather than rethrown.
    ''' </summary>
    Private Sub ClearNewlyAddedProof()
        Try
            Dim drProof() As DataRow = dtProofConnection.Select("ConnectionID IS NULL")
            Dim drProofelement As DataRow
            For Each drProofelement In drProof
                drProofelement.Delete()
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    ''' <summary>
    ''' Returns whether the wizard may proceed. For a new connection that already has a network sale
    ''' ID, Cancle3Sale is called with the network ID and "NOTRQ" under a wait cursor. For an edited
    ''' connection where IsRegisterwith3Network(0) is True, status 0 shows a message, opens the
    ''' credit check tab and returns False. That is the only False result. A manual check is written
    ''' through setCreditCheckTable first.
    ''' </summary>
    Private Function Validate3SaleBeforeCancel() As Boolean
        Try
            If Not bIsEditConnection Then

                If mstrNetworkSaleID <> "" Then
                    Cursor = Cursors.WaitCursor
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Cursor = Cursors.Arrow
                    Return True
                End If

            Else
                If IsRegisterwith3Network(0) Then

                    If cmbCreditStatus.SelectedValue = 0 Then
                        mCommon.MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "calritro connect")
                        tcConectionWizard.SelectedTab = tpgCreditCheck
                        Return False
                    ElseIf mbooIsManualCreditCheck = True Then
                        setCreditCheckTable()
                        Return True
                    End If

                End If
            End If
            ' New connections without a network sale ID, and edited connections that are not
            ' registered or have a non-manual check, all end here with True.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
#End Region

End Class
