' Holds the wizard's shared enums and the Product record, plus the event handlers for the proof
' and customer tabs. Picking a proof category rebuilds the proof field grid from the cached field
' list. When a proof is already loaded, the grid is matched against that proof's stored values,
' and the numeric column is checked as cells are edited. On the customer tab, the connection date
' drives the renewal and billing dates, a ported number is copied into the phone number unless the
' network assigns it, and the renewal date control is gated by a user right check. Option Compare
' Text makes every string comparison with = or <> in this file case-insensitive.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Imports System.Web
Imports BusinessLogic
Imports Calritro.Reports
Imports System.Drawing.Imaging
Imports System.Drawing
Imports BelraTix
Imports Calritro.View.Presenter.Requisition
Imports System.ServiceProcess
Imports Calritro.View.Presenter
Imports Calritro.PDFGenarator
Imports Calritro.View.sale
Imports Calritro.View.Stock
Imports Calritro.Reports.Sales
Imports Calritro.View.SMS


Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    Public Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum
    ''' <summary>
    ''' Members are declared out of numeric order, so each member's value is the number written
    ''' beside it, not its position in the list: tpCustomer is 4 though it is listed third.
    ''' </summary>
    Public Enum TabPages
        tpProduct = 0
        tpTrackableNumber = 1
        tpCustomer = 4
        tpTariffOption = 2
        tpService = 3
        tpInsurance = 7
        tpPaymentDetail = 9
        tpCompleteConnection = 8
        tpDocumentation = 5
        tpCreditCheck = 6
    End Enum

    ''' <summary>
    ''' The second group of members are aliases with the same values as the first, so Tariff equals
    ''' TariffeOnly (1), Phone equals Handset (2) and TariffAndPhone equals All (3), and comparisons
    ''' treat them as identical.
    ''' </summary>
    Private Enum ProductSearchTypes
        TariffeOnly = 1
        Handset = 2
        All = 3
        ' The names FillOtherProductToProductSerach (.6.vb) lists them by.
        Tariff = TariffeOnly
        Phone = Handset
        TariffAndPhone = All
    End Enum
    Private Enum HandsetOption
        OptionalSelection = 0
        SimOnly = 1
        HandsetRequired = 2
        HandsetOptional = 3
    End Enum
    Private Enum MultipleAddressState
        NoState = 0
        Previous = 1
        Current = 2
    End Enum

    ''' <summary>
    ''' As a Structure, a Product is copied field by field on assignment, but pTrackableFormatNumber
    ''' is a DataRow reference, so every copy still points at the same row.
    ''' </summary>
    Public Structure Product
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        Public pCommissionProviderID As Integer 'store commission provider id which will be retrieved from product on basis of product id
        Public pTrackableFormatNumber As DataRow 'contains row containing trackable format number
        Public pCommission As Decimal       'amount of commission for connection
        Public pCashBack As Decimal         'hold the value of cashback on product
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer 'retrieves connection component from product
        Public pMake As String
        Public pModel As String
        Public pDealItemID As Integer
        Public pDealerPrice As Decimal
        Public pNonSaleStaffCommission As Decimal
        Public pCommissionForGP As Decimal 'commission to be added to gp
        Public pNonSaleStaffCommissionForGP As Decimal 'non sale staff commission to be added to gp this is handset estimated gp
        Public pCustomerHandsetSubsidyRuleID As Integer
        Public pSubsidyMargin As Decimal
        Public pHandsetSubsidyCommissionForGP As Decimal
        Public pFOCAmountForSale As Decimal
        Public pTaxRate As Decimal
        Public pUpgradePremiumForSale As Decimal
        Public pActualCost As Decimal
        Public pUseActualCost As Boolean


    End Structure

#Region "Proof Tab"

    ''' <summary>
    ''' Rebuilds dgvProofField for the chosen category: new proofs get empty value cells, while a
    ''' loaded proof (iProofID &lt;&gt; 0) gets cells filled from dsProofFieldValue. It relies on
    ''' dsProofField having been loaded by the category-0 branch before a real category is chosen.
    ''' </summary>
    Private Sub cmbProofCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofCategory.SelectedIndexChanged

        Try


            ' Returns while either combo's SelectedValue is a DataRowView or any other non-Integer
            ' value, so the ID comparisons below only ever run on integers.
            If (TypeOf (cmbProofType.SelectedValue) Is DataRowView Or Not TypeOf (cmbProofType.SelectedValue) Is Integer) Then
                Exit Sub
            End If
            If (TypeOf (cmbProofCategory.SelectedValue) Is DataRowView Or Not TypeOf (cmbProofCategory.SelectedValue) Is Integer) Then
                Exit Sub
            End If
            ' Switching category while a proof is loaded discards that proof: its values, edit
            ' dataset, name, description and preview are cleared and iProofID goes back to 0, so
            ' the rest of the method treats the entry as a new proof.
            If dgvProofField.RowCount > 0 And iProofID <> 0 Then

                If Not dtProofFieldValue Is Nothing Then
                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If

                If Not dsProofEditEntry Is Nothing Then
                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing
                End If
                txtProofName.Text = ""
                txtProofDescription.Text = ""
                picProofPreview.Image.Dispose()
                picProofPreview.Image = Nothing
                iProofID = 0
            End If
            If (iProofID = 0) Then
                ' Shows the card verification notice only for a new proof and only for the
                ' type/category pairs tested here; it is informational and does not stop the
                ' method.
                If ((cmbProofType.SelectedValue = 10 And cmbProofCategory.SelectedValue = 84) Or (cmbProofCategory.SelectedValue = 85)) Then
                    Dim mesg As String
                    mesg = String.Empty
                    mesg = mesg & "Please note that in addition to any charges for your purchase today, " &
                        "we will add and immediately refund a £2 charge to verify your card is " &
                        "registered at your billing address."
                    MessageBox.Show(mesg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
            Dim ProofCtgryID As Integer
            ProofCtgryID = cmbProofCategory.SelectedValue

            ' With no category and no proof, the full field list is fetched once for the dealer
            ' and the method returns before touching the grid. If the list is already cached,
            ' execution falls through and the grid is only cleared.
            If ProofCtgryID = 0 And iProofID = 0 Then

                If dsProofField Is Nothing Then
                    dsProofField = oWS.ListProofField(0, cSession.DealerCode)
                    Exit Sub
                End If
            Else
                ' Stored values for the loaded proof are fetched when none are cached or the
                ' cached table has no rows, so an empty result is requested again on the next
                ' change.
                If Not iProofID = 0 Then
                    If dsProofFieldValue Is Nothing Then
                        dsProofFieldValue = oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)
                    ElseIf Not dsProofFieldValue.Tables(0) Is Nothing AndAlso dsProofFieldValue.Tables(0).Rows.Count <= 0 Then
                        dsProofFieldValue = oWS.ListProofFieldValueForProof(iProofID, cSession.DealerCode)
                    End If

                End If


            End If
            ' The grid is unbound and its columns recreated before rows are added by hand, so rows
            ' from the previous category never remain.
            dgvProofField.DataSource = Nothing
            CreateGridColumnStyle()
            ' Working on a copy means the rows deleted below are only marked deleted in
            ' dsProofFieldCopy, and the cached dsProofField keeps every category.
            If ProofCtgryID <> 0 And iProofID = 0 Then

                'get data tor grid
                dsProofFieldCopy = dsProofField.Copy

                For Each dr As DataRow In dsProofFieldCopy.Tables(0).Rows
                    If dr("ProofCategoryID") <> ProofCtgryID Then
                        dr.Delete()
                    Else
                        ' Each grid row has four cells in a fixed order: field name, value (a
                        ' calendar cell for DateTime fields), data type ID, field ID. The
                        ' validating handler reads the data type from cell index 2.
                        Dim row As New DataGridViewRow()
                        Dim c As DataGridViewCell
                        c = New DataGridViewTextBoxCell()
                        c.Value = dr("ProofFieldName") 'set text box value here
                        row.Cells.Add(c)

                        If dr("DataTypeID") = DataType.DateTime Then
                            c = New CalendarCell()
                            c.Style.Format = "dd'/'MM'/'yyyy"
                        Else
                            c = New DataGridViewTextBoxCell()
                        End If
                        row.Cells.Add(c)

                        c = New DataGridViewTextBoxCell()
                        c.Value = dr("DataTypeID") 'set text box value here
                        row.Cells.Add(c)

                        c = New DataGridViewTextBoxCell()
                        c.Value = dr("ProofFieldID") 'set text box value here
                        row.Cells.Add(c)
                        dgvProofField.Rows.Add(row)
                    End If
                Next

            Else
                ' For a loaded proof a row is added once per matching stored value, so a field
                ' with no stored value is not shown and a field with two value rows is shown
                ' twice.
                If Not ProofCtgryID = 0 And Not iProofID = 0 Then
                    dsProofFieldCopy = dsProofField.Copy
                    For Each dr As DataRow In dsProofFieldCopy.Tables(0).Rows
                        If dr("ProofCategoryID") <> ProofCtgryID Then
                            dr.Delete()
                        Else
                            For Each drv As DataRow In dsProofFieldValue.Tables(0).Rows
                                If dr("ProofFieldID") = drv("ProofFieldID") Then
                                    Dim row As New DataGridViewRow()
                                    Dim c As DataGridViewCell
                                    c = New DataGridViewTextBoxCell()
                                    c.Value = dr("ProofFieldName") 'set text box value here
                                    row.Cells.Add(c)

                                    If dr("DataTypeID") = DataType.DateTime Then
                                        c = New CalendarCell()
                                        c.Style.Format = "dd'/'MM'/'yyyy"
                                        ' Only non-empty stored values are parsed. A value in any
                                        ' other layout makes ParseExact throw, which ends the loop
                                        ' in the Catch below and leaves the grid partly filled.
                                        If Not drv("ProofFieldValue") Is Nothing AndAlso Not IsDBNull(drv("ProofFieldValue")) AndAlso Trim(drv("ProofFieldValue")) <> "" Then
                                            ' Stored dates are read day first, then month, then
                                            ' four-digit year. The unquoted '/' here matches the
                                            ' current culture's date separator, the quoted one a
                                            ' literal slash as in the format used for display.
                                            c.Value = Date.ParseExact(drv("ProofFieldValue").ToString(), {"dd/MM/yyyy", "dd'/'MM'/'yyyy"}, Nothing, System.Globalization.DateTimeStyles.None)
                                        End If
                                    Else
                                        c = New DataGridViewTextBoxCell()
                                        c.Value = drv("ProofFieldValue")
                                    End If
                                    row.Cells.Add(c)

                                    c = New DataGridViewTextBoxCell()
                                    c.Value = dr("DataTypeID") 'set text box value here
                                    row.Cells.Add(c)

                                    c = New DataGridViewTextBoxCell()
                                    c.Value = dr("ProofFieldID") 'set text box value here
                                    row.Cells.Add(c)

                                    dgvProofField.Rows.Add(row)
                                End If
                            Next
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            ' Any failure, including a parse or lookup error, is shown as a critical message box
            ' and the grid keeps whatever rows were already added.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Rejects a non-numeric entry in the value column when the row's data type cell (index 2) says
    ''' Numeric, cancelling the edit so focus stays in the cell.
    ''' </summary>
    Private Sub dgvProofField_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvProofField.CellValidating

        Dim ctrlName As String
        Try
            ctrlName = dgvProofField.Columns(e.ColumnIndex).Name

            If ctrlName = "ProofFieldValue" Then
                If Not (e.FormattedValue Is System.DBNull.Value) Then
                    If e.FormattedValue <> "" Then
                        If dgvProofField(2, e.RowIndex).Value = DataType.Numeric Then
                            ' The currency symbol is swapped for "0" before the numeric check, so
                            ' "£12.50" is tested as "012.50" and accepted, while "12a" is
                            ' rejected.
                            If Not IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) Then
                                MessageBox.Show("Value should be numeric.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Customer Tab"

    ''' <summary>
    ''' Mirrors the ported number into txtPhoneNo unless the selected connection definition has
    ''' IsNetworkAssignsPhoneNumber set. When no definition is loaded or iConnectionDefinitionID is
    ''' 0, isPhoneNumber stays False and the text is always copied.
    ''' </summary>
    Private Sub txtExistingPortPhoneNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExistingPortPhoneNo.TextChanged
        Dim result As DataRow = Nothing
        Dim isPhoneNumber As Boolean = False
        If Not dtConnectionDefinition Is Nothing Then
            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                result = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                If Not result Is Nothing AndAlso result.Table.Rows.Count > 0 Then
                    If result.Item("IsNetworkAssignsPhoneNumber") = True Then
                        isPhoneNumber = True
                    Else
                        isPhoneNumber = False
                    End If
                End If
            End If
        End If
        If isPhoneNumber = False Then
            txtPhoneNo.Text = txtExistingPortPhoneNo.Text
        End If

    End Sub

    ''' <summary>
    ''' Recomputes dependent dates whenever the connection date moves. The renewal date is the
    ''' connection date plus iConnectionDuration months: a 24-month duration starting on the 10th
    ''' gives a renewal on the 10th, 24 months later.
    ''' </summary>
    Private Sub dtpConnectionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.ValueChanged
        If iConnectionDuration > 0 Then
            'only add renewal month if date is changed
            dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)
            ' For upgrades, the days left on the current connection, from
            ' GetConnectionRemainingDays, are added on top of the renewal date, and
            ' bRemainingDaysAdded records that they are included.
            If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                'display remaining days for an upgrade connection
                Dim iRemainingDays As Object
                iRemainingDays = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, iRemainingDays, dtpConnectionRenewalDate.Value)
                bRemainingDaysAdded = True
            End If
            ' Setting blChangeAltered makes dtpConnectionDate_Leave show the GP change message
            ' once when the user leaves the control.
            blChangeAltered = True
        End If
        If (Not bIsEditConnection) Then
            ' For a new connection the billing date is set three days after the connection date;
            ' when editing, the existing billing date is kept.
            DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
        End If
        If (Not bIsEditConnection) Then
            DtpBillingDate.Text = Format(dtpConnectionDate.Value.AddDays(3), "dd-MMM-yyyy").ToString
        End If

    End Sub

    ''' <summary>
    ''' Shows the GP change message at most once per date change, because the flag is cleared first.
    ''' It appears only when a connection definition is chosen, GP display is on and date validation
    ''' is not suppressed.
    ''' </summary>
    Private Sub dtpConnectionDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.Leave
        If blChangeAltered = True Then
            blChangeAltered = False
        Else
            Exit Sub
        End If
        If iConnectionDefinitionID > 0 Then
            If bDisplayGP And Not bStopValidateDate Then
                MsgBox(GetResourceString("frmConnectionWizard_GP_Change"), MsgBoxStyle.Information, "calritro connect")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag means the next mouse press on the renewal date asks for the user right
    ''' again.
    ''' </summary>
    Private Sub dtpConnectionRenewalDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpConnectionRenewalDate.Leave
        bRenDateFocused = False

    End Sub

    ''' <summary>
    ''' The first press after the control gains focus checks the logged-in employee's right;
    ''' bRenDateFocused stops the check repeating until the control is left. Without the right,
    ''' focus is pushed to the billing date so the renewal date cannot be changed.
    ''' </summary>
    Private Sub dtpConnectionRenewalDate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpConnectionRenewalDate.MouseDown
        If Not bRenDateFocused Then
            bRenDateFocused = True
            If frmUserRightsValidate.VerifyUserRight(1160, 2, cSession.LogedInEmployeeID, True) = False Then
                dtpConnectionRenewalDate.Refresh()
                DtpBillingDate.Focus()
                Exit Sub
            Else
                dtpConnectionRenewalDate.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On any billing date change, dteBillingdate is taken from dtpConnectionDate's value formatted
    ''' as dd-MMM-yyyy.
    ''' </summary>
    Private Sub DtpBillingDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DtpBillingDate.ValueChanged

        dteBillingdate = Format(dtpConnectionDate.Value, "dd-MMM-yyyy")
    End Sub

    ''' <summary>
    ''' A scan is processed only on Enter, and any exception from OnSerialNoScan is swallowed
    ''' without a message.
    ''' </summary>
    Private Sub txtScanSerial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanSerial.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                OnSerialNoScan()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the serial box, OnBarProductCodeScan runs on every key release, not just Enter, and
    ''' its errors are ignored silently.
    ''' </summary>
    Private Sub txtSacnProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSacnProductCode.KeyUp
        Try
            OnBarProductCodeScan()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the history window only when a customer is selected, non-modally and centred, with
    ''' this form recorded as its CalritroOwner.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerHistoryClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.CustomerHistoryClicked
        Try
            If iCustomerID > 0 Then
                Dim frmCHist As New frmCustomerHistory
                frmCHist.CustomerID = iCustomerID
                frmCHist.CalritroOwner = Me 'record parent form as calritro owner
                frmCHist.StartPosition = FormStartPosition.CenterScreen
                frmCHist.Show()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

End Class
