' Fills the tariff and phone search combo boxes from the cached product table, shows the customer
' panel's mandatory-field labels, restores an earlier credit check into the credit controls, and
' picks a connection definition for a tariff product. These routines share form state:
' cSession.dsCache, iNetworkID, tConnectionType, dtConnection, dtCreditCheck and the credit
' controls. FillOtherProductToProductSerach finishes by calling BindTariff, which rebinds
' cmbTariffSearch with a connection-type filter. Because of this, the tariff list that BindTariff
' builds is the one that stays bound.
Option Compare Text

Imports System.Web
Imports System.Web.UI.Control
Imports System.Web.UI
Imports Calritro.BE
Imports Calritro.BL
Imports System.ComponentModel.DataAnnotations
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits callarel.frmBase



#Region "members"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Each combo is bound to a copy of the matching cached rows plus an added blank row with
    ''' ProductID -1, which is then selected so the combo starts empty. If no rows match, the combo
    ''' keeps whatever it was bound to before.
    ''' </summary>
    Private Sub FillOtherProductToProductSerach(ByVal Type As ProductSearchTypes)
        Try
            ' The TariffAndPhone case needs two DataSets. Merging DataRow arrays names the new
            ' table after the source table, so phone rows merged into the same DataSet would land
            ' in the tariff table.
            Dim dsNewProducts, dsNewpacages As New DataSet
            Dim Nrow, NewTarRow As DataRow

            Select Case Type
                Case ProductSearchTypes.Tariff
                    ' Tariff rows are limited to the current network, while the phone query below
                    ' ignores iNetworkID.
                    Dim rowsTariff As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) and networkid =" & iNetworkID)

                    If Not rowsTariff Is Nothing AndAlso rowsTariff.Length > 0 Then
                        ' Merge copies the rows into a new table, so the blank row added next goes
                        ' into that copy and not into the cache.
                        dsNewProducts.Merge(rowsTariff)

                        NewTarRow = dsNewProducts.Tables(0).NewRow()
                        NewTarRow("Name") = ""
                        NewTarRow("ProductID") = -1
                        dsNewProducts.Tables(0).Rows.Add(NewTarRow)

                        cmbTariffSearch.DataSource = dsNewProducts.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = -1
                    End If

                Case ProductSearchTypes.Phone
                    Dim rowsPhone As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in (1) ")

                    If Not rowsPhone Is Nothing AndAlso rowsPhone.Length > 0 Then
                        dsNewProducts.Merge(rowsPhone)

                        Nrow = dsNewProducts.Tables(0).NewRow()
                        Nrow("Name") = ""
                        Nrow("ProductID") = -1
                        dsNewProducts.Tables(0).Rows.Add(Nrow)

                        cmbPhoneSearch.DataSource = dsNewProducts.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = -1
                    End If
                Case ProductSearchTypes.TariffAndPhone

                    Dim rowsTariff As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) and networkid =" & iNetworkID)
                    If Not rowsTariff Is Nothing AndAlso rowsTariff.Length > 0 Then
                        dsNewProducts.Merge(rowsTariff)

                        NewTarRow = dsNewProducts.Tables(0).NewRow()
                        NewTarRow("Name") = ""
                        NewTarRow("ProductID") = -1
                        dsNewProducts.Tables(0).Rows.Add(NewTarRow)

                        cmbTariffSearch.DataSource = dsNewProducts.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = -1
                    End If

                    Dim rowsPhone As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in (1) ")

                    If Not rowsPhone Is Nothing AndAlso rowsPhone.Length > 0 Then
                        dsNewpacages.Merge(rowsPhone)

                        Nrow = dsNewpacages.Tables(0).NewRow()
                        Nrow("Name") = ""
                        Nrow("ProductID") = -1
                        dsNewpacages.Tables(0).Rows.Add(Nrow)

                        cmbPhoneSearch.DataSource = dsNewpacages.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = -1
                    End If
            End Select
            ' BindTariff replaces the tariff list bound above, and it also rebinds the tariff
            ' combo when only phones were requested.
            Call BindTariff()

        Catch ex As Exception
            ' Errors are only reported in a message box. Nothing is rethrown, so the combos may be
            ' left partly rebound.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Picks which mandatory flag column to read from the session's tblCustomerMandatoryField,
    ''' based on the validation level. It passes each row's flag and field ID to the customer panel
    ''' so the panel can mark labels.
    ''' </summary>
    Private Sub DisplayCustomerMandetoryFields()
        Dim CustomerMandetoryFields As DataSet
        If Not cSession.CustomerMandetoryFields Is Nothing Then
            CustomerMandetoryFields = cSession.CustomerMandetoryFields
        End If

        ' This stays False unless the sale customer has CustomerTypeID 2. A missing column, a
        ' DBNull value or a missing customer all leave it False.
        Dim bCustomerMandetoryFieldsCustomerType As Boolean = False 'mandatory field are started to  displaying by customer type id 2

        ' The level is stored in a form field, not just in a local, so it is shared with other
        ' code on the form.
        tCustomerFieldValidationLevel = MandetoryFieldLevel()
        If bCustomerMandetoryFieldValidation Then
            ' AndAlso short-circuits, so the row is only read once the customer and its column are
            ' known to exist. DBNull counts as 0, which is not 2.
            If Not (drSaleCustomer Is Nothing) AndAlso Not (drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing) AndAlso IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID")) = 2 Then
                bCustomerMandetoryFieldsCustomerType = True
            End If
            If Not (CustomerMandetoryFields Is Nothing) AndAlso Not CustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then
                Dim sCustomerMandtedoryFieldCol As String = ""
                ' The column name is one of three level names. Example: ConnectionPrePay reads
                ' each row's ConnectionPrePay flag.
                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                    sCustomerMandtedoryFieldCol = "NonConnection"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                    sCustomerMandtedoryFieldCol = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                    sCustomerMandtedoryFieldCol = "ConnectionNewContact"
                End If

                Dim bOption As Boolean
                Dim irow As Integer
                For Each r As DataRow In CustomerMandetoryFields.Tables("tblCustomerMandatoryField").Rows
                    bOption = False
                    ' A DBNull flag is treated as not mandatory.
                    bOption = IIf(IsDBNull(r(sCustomerMandtedoryFieldCol)), False, r(sCustomerMandtedoryFieldCol))
                    ' A DBNull ID gives False, which converts to 0 for the Integer irow.
                    irow = IIf(IsDBNull(r("CustomerMandatoryFieldID")), False, r("CustomerMandatoryFieldID"))
                    UcCustomerPanel2.DispayMandetoryLabels(bOption, irow, bCustomerMandetoryFieldsCustomerType)
                Next
            End If
        ElseIf Not (CustomerMandetoryFields Is Nothing) Then
            For Each r As DataRow In CustomerMandetoryFields.Tables("tblCustomerMandatoryField").Rows
                Dim bOption As Boolean = CInt(IIf(IsDBNull(r("bIsMandatory")), False, r("bIsMandatory")))
                Dim irow As Integer = IIf(IsDBNull(r("CustomerMandatoryFieldID")), False, r("CustomerMandatoryFieldID"))

            Next
        End If

    End Sub
    ''' <summary>
    ''' Scans the connection rows for the current tariff e-business process. The first row with a
    ''' non-empty NetworkVendorTransactionID restores the credit fields from dtCreditCheck, sets the
    ''' success flag and vendor transaction ID, and enables or locks the credit check controls.
    ''' Earlier rows without an ID only re-enable those controls.
    ''' </summary>
    Private Sub CheckPreviousCreditCheckResult()


        If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
            If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then

                ' The process ID is quoted, so it is compared as a string in the filter.
                For Each drCon As DataRow In dtConnection.Select("TariffEbusinessProcessID = '" & intTariffEbusinessProcessID & "'")
                    Dim CreditAmount As Decimal
                    ' AndAlso ensures the string comparison never runs on DBNull.
                    If Not IsDBNull(drCon("NetworkVendorTransactionID")) _
                    AndAlso drCon("NetworkVendorTransactionID") <> "" Then

                        txtCreditReference.Text = IIf(IsDBNull(drCon("CreditCheckReference")), "", drCon("CreditCheckReference"))
                        txtAgreementReferenceNo.Text = IIf(IsDBNull(drCon("Reference")), "", drCon("Reference"))

                        If Not dtCreditCheck Is Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                            Dim creditCheckrows As DataRow() = dtCreditCheck.Select("CreditCheckID=" & drCon("CreditCheckID"))
                            If creditCheckrows.Length > 0 Then
                                ' The status ID is used directly as the combo index. Example:
                                ' status 4 selects the fifth item, and DBNull selects index 0.
                                cmbCreditStatus.SelectedIndex = IIf(IsDBNull(creditCheckrows(0)("CreditCheckStatusID")), 0, creditCheckrows(0)("CreditCheckStatusID"))


                                ' CreditAmount is reused for the deposit and the monthly limit.
                                ' Format "N" adds group separators and two decimals, so 1500 shows
                                ' as 1,500.00 in an en-US culture.
                                CreditAmount = IIf(IsDBNull(creditCheckrows(0)("DepositAmt")), 0, creditCheckrows(0)("DepositAmt"))
                                txtDepAmt.Text = CreditAmount.ToString("N")

                                DepRef.Text = IIf(IsDBNull(creditCheckrows(0)("DepositRef")), "", creditCheckrows(0)("DepositRef"))

                                CreditAmount = IIf(IsDBNull(creditCheckrows(0)("MounthlyCreditLimit")), 0, creditCheckrows(0)("MounthlyCreditLimit"))
                                txtCreditLimt.Text = CreditAmount.ToString("N")

                                txtMaxhandset.Text = IIf(IsDBNull(creditCheckrows(0)("MaxHandSets")), "", creditCheckrows(0)("MaxHandSets"))

                                chkRomingAuth.Checked = IIf(IsDBNull(creditCheckrows(0)("RoamingAuthorised")), False, creditCheckrows(0)("RoamingAuthorised"))


                                txtreason.Text = IIf(IsDBNull(creditCheckrows(0)("ReasonText")), "", creditCheckrows(0)("ReasonText"))
                                txtNumberOfConnectionsRequired.Text = IIf(IsDBNull(creditCheckrows(0)("NumberOfConnection")), "", creditCheckrows(0)("NumberOfConnection"))

                                txtNotes.Text = IIf(IsDBNull(creditCheckrows(0)("Notes")), "", creditCheckrows(0)("Notes"))
                            End If
                        End If


                        ' Index 4 marks the check as failed. Any other index, including an
                        ' unchanged one when no credit check row was found, counts as a success.
                        If cmbCreditStatus.SelectedIndex = 4 Then ' credit check unsucsess
                            mboolCreditCheckSucsess = False

                        Else
                            mboolCreditCheckSucsess = True
                        End If

                        strVendorTransactionID = IIf(IsDBNull(drCon("NetworkVendorTransactionID")), "", drCon("NetworkVendorTransactionID"))

                        ' When the selected status value is 1 or 4, both the credit check button
                        ' and the manual checkbox are locked, so the check cannot be redone. Or
                        ' evaluates both comparisons.
                        If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                            btnCreditCheck.Enabled = False
                            chkManualCreditCheckWithoutConnect.Enabled = False


                        Else
                            ' The button is offered only for non-manual sales where the
                            ' manual-without-connect box is unticked.
                            If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                btnCreditCheck.Enabled = True
                            End If
                            chkManualCreditCheckWithoutConnect.Enabled = True

                        End If
                        ' The loop stops after the first row that has a vendor transaction, so
                        ' later rows cannot override the restored values.
                        Exit For  ' if there is a sucsess connection we dont need to continue loop further
                    Else
                        ' A row without a transaction re-enables the controls under the same rule
                        ' as the non-final status branch above.
                        chkManualCreditCheckWithoutConnect.Enabled = True
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        End If
                    End If
                Next
            End If
        End If


    End Sub
    ''' <summary>
    ''' The combo and checkbox toggle Enabled, while the text boxes toggle ReadOnly, the inverse of
    ''' enable.
    ''' </summary>
    Private Sub EnableDisableCreditControls(ByVal enable As Boolean)
        cmbCreditStatus.Enabled = enable
        txtMaxhandset.ReadOnly = Not enable
        txtCreditLimt.ReadOnly = Not enable

        chkRomingAuth.Enabled = enable
        txtreason.ReadOnly = Not enable
        txtDepAmt.ReadOnly = Not enable
        DepRef.ReadOnly = Not enable
        txtCreditReference.ReadOnly = Not enable
        txtAgreementReferenceNo.ReadOnly = Not enable
        txtNotes.ReadOnly = Not enable
    End Sub
    ''' <summary>
    ''' Rebinds cmbTariffSearch with tariffs for the current network, narrowed by tConnectionType.
    ''' NEW_, UPGRADE and MIGRATE select ConnectionTypeID 1, 2 and 3 with bprepay 0. PREPAY selects
    ''' ConnectionTypeID 1 with bprepay 1. ALL and any other value apply no connection filter. No
    ''' return value is ever set, so callers get Nothing.
    ''' </summary>
    Private Function BindTariff()
        Dim NewTarRow As DataRow
        Dim dsNewProducts As New DataSet

        Dim rowsTariff As DataRow()
        If tConnectionType = mCommon.ConnectionTypes.ALL Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) and networkid =" & iNetworkID)
        ElseIf tConnectionType = mCommon.ConnectionTypes.NEW_ Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 0 and networkid =" & iNetworkID)
        ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 2 And bprepay = 0 and networkid =" & iNetworkID)
        ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 3 And bprepay = 0 and networkid =" & iNetworkID)
        ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 1 and networkid =" & iNetworkID)
        Else
            rowsTariff = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3) and networkid =" & iNetworkID)
        End If

        ' When nothing matches, the combo keeps its previous binding.
        If Not rowsTariff Is Nothing AndAlso rowsTariff.Length > 0 Then
            dsNewProducts.Merge(rowsTariff)

            NewTarRow = dsNewProducts.Tables(0).NewRow()
            NewTarRow("Name") = ""
            NewTarRow("ProductID") = -1
            dsNewProducts.Tables(0).Rows.Add(NewTarRow)

            cmbTariffSearch.DataSource = dsNewProducts.Tables(0).DefaultView
            cmbTariffSearch.DisplayMember = "Name"
            cmbTariffSearch.ValueMember = "ProductID"
            cmbTariffSearch.SelectedValue = -1
        End If

    End Function
    ''' <summary>
    ''' Returns the ConnectionDefinitionID for the product's class. Components are deduplicated by
    ''' service provider. A single match for iSPID, or a single provider overall, is returned
    ''' without asking the user. Otherwise a picker dialog decides. An unknown product, a cancelled
    ''' dialog or an error all return 0.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        'get current tariff ,then product class for it,,then filter connection definitions of this type

        Dim dtcdContainginprodclass As DataTable = dtConnectionDefinitionComponentProductClass.Clone
        If dtProduct.Select("ProductID=" & iProductID).Length = 0 Then
            Exit Function
        End If

        ' The product is known to exist here because of the check above, so index 0 is valid.
        Dim iProdclassID As Integer = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
        Dim rowComponents As DataRow() = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProdclassID)
        For Each r As DataRow In rowComponents

            ' Only the first component row per ServiceProviderID is kept. Example: providers 5, 5
            ' and 7 leave two rows, for 5 and 7.
            If dtcdContainginprodclass.Select("ServiceProviderID=" & r("ServiceProviderID")).Length = 0 Then
                dtcdContainginprodclass.ImportRow(r)
            End If
        Next

        Try

            ' After deduplication this matches at most one row. With the default iSPID of 0, it
            ' only matches if some row has ServiceProviderID 0, so in the example above the dialog
            ' is shown.
            If dtcdContainginprodclass.Select("ServiceProviderID=" & iSPID).Length = 1 Then
                Return dtcdContainginprodclass.Select("ServiceProviderID=" & iSPID)(0)("ConnectionDefinitionID")
            End If

            ' With exactly one provider there is nothing to choose, so no dialog appears.
            If dtcdContainginprodclass.Rows.Count = 1 Then
                Return dtcdContainginprodclass.Rows(0)("ConnectionDefinitionID")
            End If

            ' Using disposes the dialog once a choice is made or it is cancelled. The dialog is
            ' centred on this form, which is set as its CalritroOwner.
            Using FMService As New frmSaleHandsetTariffServiceProviders(dtcdContainginprodclass)
                FMService.CalritroOwner = Me
                FMService.StartPosition = FormStartPosition.CenterParent
                If (FMService.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                    Return FMService.ConnectionDefinitionID
                End If
            End Using
        Catch ex As Exception
            ' The error is shown, and the function then returns its default of 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try


    End Function

#End Region
End Class
