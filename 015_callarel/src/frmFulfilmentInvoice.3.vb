' Loads, clears, locks and saves one invoice built from a fulfilment order, using the header and
' detail tables in mdsMain. Save calls ValidateInputs, then SetValues to fill the single
' tblInvoice row and append tblSaleOrderSearch rows to tblInvoiceDetail, then UpdateValues, an
' optional direct print when bIsCompleted, and finally ShowValues to refill the controls from the
' row and a web-service employee lookup. ChangeMode(Clear) empties both tables, resets
' miFulfilmentOrderID, clears the panels and locks the header controls. Option Compare Text makes
' the string comparisons in Select Case and in ValidateInputs ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports System.ComponentModel

Partial Public Class frmFulfilmentInvoice
    Inherits callarel.frmBase

#Region "Methods"
    'This function clears all control vaules
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)

        ' Walks only the direct children of OwnerCTRL and recurses into TabControl, Panel,
        ' GroupBox and TabPage. Types are matched exactly with GetType Is, so a control derived
        ' from one of these types matches none of the branches and keeps its value.
        Try
            For Each ctrl As Control In OwnerCTRL.Controls


                'Check whether the control is Textbox & Update
                If ctrl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    ' Tag is cleared as well because text boxes such as txtInvoiceAddress carry an
                    ' ID in Tag that SetValues writes back to the invoice row.
                    ctrl.Text = ""
                    ctrl.Tag = Nothing

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                    CType(ctrl, CheckBox).Checked = False

                    'Check whether the control is Label
                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.Label) Then
                    ' Only the listed labels are blanked; any other Label keeps its caption. Under
                    ' Option Compare Text the name match ignores case.
                    Select Case ctrl.Name
                        Case "lnkDealer", " lnklFulfilmentOrderRef", "lblFulfilmentOrderRef", "lblEmployee", "lblPurchaseRef", _
                    "lblInvoiceRef", "lblInvoiceStatus", "lblAccountNo", "lblChannel"
                            ctrl.Text = ""

                        Case "lblNetValue", "lblDiscount", "lblVAT", "lblGrossValue"
                            ' Money labels reset to the session currency symbol followed by 0.00,
                            ' so a "$" symbol gives "$0.00".
                            ctrl.Text = cSession.CurrencySymbol + "0.00"
                    End Select

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.LinkLabel) Then
                    ' A LinkLabel's exact type is not Label, so lnkDealer reaches this branch, not
                    ' the label name list, and every LinkLabel is blanked.
                    ctrl.Text = ""

                ElseIf ctrl.GetType Is GetType(CurrencyTextBox) Then
                    CType(ctrl, CurrencyTextBox).Amount = 0

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    ' An index of -1 leaves the combo with no selected item.
                    CType(ctrl, System.Windows.Forms.ComboBox).SelectedIndex = -1

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.DateTimePicker) Then
                    ' Date pickers reset to the current date and time, not to a blank value.
                    CType(ctrl, System.Windows.Forms.DateTimePicker).Value = Now

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.TabControl) Then
                    ' A TabControl's children are TabPages, which the recursion clears through the
                    ' container branch; the first tab is then selected.
                    ClearControlValues(ctrl)
                    CType(ctrl, System.Windows.Forms.TabControl).SelectedIndex = 0

                ElseIf ctrl.GetType Is GetType(System.Windows.Forms.Panel) Or ctrl.GetType Is GetType(System.Windows.Forms.GroupBox) _
                Or ctrl.GetType Is GetType(System.Windows.Forms.TabPage) Then
                    ClearControlValues(ctrl)

                End If
            Next

        Catch ex As Exception
            ' An error ends the loop, so controls after the failing one keep their values;
            ' ClearControls still goes on to the next panel because this handler swallows the
            ' error.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'This function is used to clear all controls
    Private Sub ClearControls()

        ' Clears header, totals and footer panels in turn; each call handles its own errors.
        Try
            'Header Controls
            ClearControlValues(Me.pnlHeaderMain)
            ClearControlValues(Me.pnlHeaderDetail)

            'Total Control
            ClearControlValues(Me.pnlTotal)

            ClearControlValues(Me.pnlFooterMain)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only Clear and CreateNew change state; Opening and Editing do nothing.
    ''' </summary>
    Private Sub ChangeMode(ByVal iMode As enumMode)

        Try
            Select Case iMode
                Case enumMode.Clear

                    'When Add New button, Refresh or a status change takes place we need to make sure that mdbMain does not contain any value
                    'Need to make sure that data set does not contain any values
                    With mdsMain
                        ' DataTable.Clear removes rows but keeps the columns, so SetValues can
                        ' still call NewRow on these tables afterwards.
                        .Tables("tblInvoice").Clear()
                        .Tables("tblInvoiceDetail").Clear()
                    End With

                    ' -1 marks that no fulfilment order is loaded.
                    miFulfilmentOrderID = -1
                    'Clear control values
                    ClearControls()

                    'Disable all controls
                    EnableEditControls(False)

                    'Enable New & Open button
                    btnNew.Enabled = True
                    btnOpen.Enabled = True

                    ' Print, Undo, History and Preview stay off until CreateNew turns them on.
                    btnPrint.Enabled = False
                    btnUndo.Enabled = False
                    btnHistory.Enabled = False

                    '-- this is for Crystal Report Print Button Activation/ Deactivation
                    btnPreview.Enabled = False


                ' CreateNew only switches buttons; it does not call EnableEditControls, so the
                ' header controls stay as they were.
                Case enumMode.CreateNew
                    'Disable Add New Button
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnPrint.Enabled = True
                    btnUndo.Enabled = True
                    btnHistory.Enabled = True

                    '-- this is for Crystal Report Print Button Activation
                    btnPreview.Enabled = True

                Case enumMode.Opening

                Case enumMode.Editing

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the two header panels are touched; controls in pnlTotal and pnlFooterMain are not
    ''' enabled or disabled here.
    ''' </summary>
    Private Sub EnableEditControls(ByVal bValue As Boolean)

        EnableControls(Me.pnlHeaderMain, bValue)
        EnableControls(Me.pnlHeaderDetail, bValue)

    End Sub

    ''' <summary>
    ''' Uses TypeOf, so derived controls also match, unlike the exact-type checks in
    ''' ClearControlValues.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As System.Windows.Forms.Control, ByVal bValue As Boolean)

        Dim strCtrlName As String

        For Each ctrl As Control In OwnerCTRL.Controls

            'Check whether the control is Textbox & Update
            If TypeOf ctrl Is System.Windows.Forms.TextBox Then

                strCtrlName = CType(ctrl, System.Windows.Forms.TextBox).Name

                Select Case strCtrlName
                    ' Only these three text boxes change; every other text box keeps its ReadOnly
                    ' setting.
                    Case "txtDeliveryAddress", "txtNote", "txtAccountNo"
                        With CType(ctrl, System.Windows.Forms.TextBox)

                            ' True makes them editable and False read-only; the text stays visible
                            ' in both cases.
                            .ReadOnly = Not bValue
                        End With
                End Select

            ElseIf TypeOf ctrl Is System.Windows.Forms.ComboBox Then

                With CType(ctrl, System.Windows.Forms.ComboBox)

                    .Enabled = bValue

                End With
            ElseIf TypeOf ctrl Is System.Windows.Forms.DateTimePicker Then

                With CType(ctrl, System.Windows.Forms.DateTimePicker)

                    .Enabled = bValue
                End With

            ElseIf TypeOf ctrl Is System.Windows.Forms.Button Then

                'Enable & Disable buttons where necessory
                Select Case CType(ctrl, System.Windows.Forms.Button).Name
                    ' Other buttons, including New and Open, are left for ChangeMode to manage.
                    Case "btnSave", "btnIncreaseQty", "btnDecreaseQty", "btnEditPrice"
                        CType(ctrl, System.Windows.Forms.Button).Enabled = bValue
                End Select

            ElseIf TypeOf ctrl Is System.Windows.Forms.Panel Or TypeOf ctrl Is System.Windows.Forms.GroupBox _
            Or TypeOf ctrl Is System.Windows.Forms.TabPage Or TypeOf ctrl Is System.Windows.Forms.TabControl Then

                Select Case ctrl.Name

                    ' This panel is switched as a whole instead of recursing; a disabled container
                    ' also disables everything inside it.
                    Case "pnlStatusType"
                        CType(ctrl, System.Windows.Forms.Panel).Enabled = bValue

                    Case Else
                        ' Every other container, tab control included, is walked recursively.
                        EnableControls(ctrl, bValue)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order matters: SetValues must build the row before UpdateValues runs, and ShowValues reads
    ''' the row back afterwards.
    ''' </summary>
    Private Sub Save()

        Try
            Dim dForwardIn As Boolean

            dForwardIn = ValidateInputs()

            If dForwardIn = True Then

                SetValues()
                UpdateValues()

                ' The print prompt appears only for a completed invoice, and the dataset is
                ' printed after UpdateValues has run.
                If bIsCompleted Then

                    'print invoice directly is toggeled only if the invoice is completed.
                    If MsgBox("Really Print ?" + Chr(13) + "Message Is Temporary: To Save Printing Paper.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                        PrintInvoiceDirect(mdsMain)
                    End If
                End If

                ' ShowValues returns False when the employee web-service call fails; bIsSaved then
                ' stays unchanged.
                dForwardIn = ShowValues()
                If dForwardIn = False Then Exit Sub
                bIsSaved = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when tblInvoiceDetail is missing or empty; any row whose ProductCode or
    ''' ProductDescription is null or empty makes it False.
    ''' </summary>
    Private Function ValidateInputs() As Boolean

        'Check if invoice description, code or qty is empty
        Dim result As Boolean = True
        Try

            If Not IsNothing(mdsMain.Tables("tblInvoiceDetail")) Then
                If mdsMain.Tables("tblInvoiceDetail").Rows.Count > 0 Then
                    For Each dr As DataRow In mdsMain.Tables("tblInvoiceDetail").Rows
                        ' The message is shown once per offending row, so three bad rows give
                        ' three messages, and checking goes on through all rows.
                        If (IsDBNull(dr("ProductCode")) Or IsDBNull(dr("ProductDescription"))) Then
                            result = False
                            MessageBox.Show("Please fill free text description", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ElseIf dr("ProductCode") = "" Or dr("ProductDescription") = "" Then
                            result = False
                            MessageBox.Show("Please fill free text description", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Next
                End If
            End If


            Return result
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Makes sure tblInvoice has exactly one row; row 0 is treated as the invoice header from here
    ''' on.
    ''' </summary>
    Private Sub SetValues()

        Try

            Dim dr As DataRow

            If mdsMain.Tables("tblInvoice").Rows.Count = 0 Then
                dr = mdsMain.Tables("tblInvoice").NewRow
                mdsMain.Tables("tblInvoice").Rows.Add(dr)
            End If

            'Bind values from Sale order table to Sale order detail table
            Dim drSearch As DataRow
            Dim drDetail As DataRow

            'checking whether mdsmain has tblSearchorder or not
            If Not IsNothing(mdsMain.Tables("tblSaleOrderSearch")) Then
                ' Each search row is appended as a new detail row with RestockingFee 0; existing
                ' detail rows are not matched or replaced.
                For Each drSearch In mdsMain.Tables("tblSaleOrderSearch").Rows
                    drDetail = mdsMain.Tables("tblInvoiceDetail").NewRow
                    drDetail("SaleOrderDetailID") = drSearch("SaleOrderDetailID")
                    drDetail("DespatchDetailID") = drSearch("DespatchDetailID")
                    drDetail("ProductID") = drSearch("ProductID")
                    drDetail("ProductCode") = drSearch("ProductCode")
                    drDetail("ProductDescription") = drSearch("ProductDescription")
                    drDetail("Quantity") = drSearch("Quantity")
                    drDetail("Price") = drSearch("Price")
                    drDetail("Discount") = drSearch("Discount")
                    drDetail("Tax") = drSearch("Tax")
                    drDetail("Total") = drSearch("Total")
                    drDetail("RestockingFee") = 0
                    mdsMain.Tables("tblInvoiceDetail").Rows.Add(drDetail)
                Next
            End If

            ' We need to recalculate the Totals if there are any freeText lines added
            CalculateTotals()

            ' The header amounts below are read from dNetVal, dTax, dGrossVal and dDiscount after
            ' the totals call above.
            dr = mdsMain.Tables("tblInvoice").Rows(0)

            ' A null InvoiceID means a new invoice: customer and address come from row 0 of
            ' tblFulfilmentOrder and a new reference is generated. Otherwise the values come back
            ' from the form controls.
            If IsDBNull(dr("InvoiceID")) Then
                Dim drsaleOrder As DataRow
                drsaleOrder = mdsMain.Tables("tblFulfilmentOrder").Rows(0)

                dr.BeginEdit()
                'Point -2- : Generating Invoice Reference number
                ' invoiceTypeID in tblDocumentType
                ' 12 - invoice
                dr("InvoiceReference") = GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, 12)
                dr("InvoiceTypeID") = 1
                dr("SaleOrderID") = DBNull.Value
                ' Builds today's date plus the current short time as text in dd/MMM/yyyy form,
                ' parses it with CDate and passes it to addTimeFormat.
                dr("InvoiceDate") = mCommon.addTimeFormat(CDate(Format(Date.Now.Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString))
                ' Val turns each total into a Double; text that is not numeric gives 0.
                dr("InvoiceAmount") = Val(dNetVal)
                dr("InvoiceTax") = Val(dTax)
                dr("InvoiceTotal") = Val(dGrossVal)
                dr("InvoiceDiscount") = Val(dDiscount)
                dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dr("SiteID") = cSession.LogedInSiteID
                dr("CustomerID") = drsaleOrder("CustomerID")
                dr("InvoiceAddressID") = drsaleOrder("InvoiceAddressID")
                'actually invoice is not sending to the delivery address. But it may be useful later
                dr("DeliveryAddressID") = DBNull.Value
                'Need to have the talent to modify this 
                dr("ContactPerson") = IIf(lblEmployee.Text = "", cSession.UserFullName, lblEmployee.Text)
                dr("Note") = DBNull.Value
                'no GUID required for invoice
                dr("GUID") = DBNull.Value
                dr("CurrencyID") = cSession.CurrencyID
                dr("PaymentTermID") = DBNull.Value
                'Why CardProcessingFee and PaidAmount are defined here?
                dr("PaidAmount") = 0
                dr("CardProcessingFee") = DBNull.Value
                dr("ShippingFee") = DBNull.Value
                dr("InvoiceAddress") = drsaleOrder("InvoiceAddress")

                If bIsCompleted Then
                    ' Status 2 is written for a completed invoice and 1 otherwise; ShowValues
                    ' treats 2 as complete and locks the form.
                    dr("InvoiceStatusID") = 2
                Else
                    dr("InvoiceStatusID") = 1
                End If

                dr.EndEdit()

            Else

                dr.BeginEdit()
                dr("InvoiceReference") = lblInvoiceRef.Text
                dr("InvoiceTypeID") = 1
                dr("SaleOrderID") = DBNull.Value
                ' An existing invoice keeps the date chosen in dtpDate but takes the current time
                ' of day.
                dr("InvoiceDate") = mCommon.addTimeFormat(CDate(Format(dtpDate.Value, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString))
                dr("InvoiceAmount") = Val(dNetVal)
                dr("InvoiceTax") = Val(dTax)
                dr("InvoiceTotal") = Val(dGrossVal)
                dr("InvoiceDiscount") = Val(dDiscount)
                dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dr("SiteID") = cSession.LogedInSiteID

                ' CustomerID and InvoiceAddressID are read from the Tags that ShowValues filled
                ' when the invoice was shown.
                dr("CustomerID") = lnkDealer.Tag

                dr("InvoiceAddressID") = txtInvoiceAddress.Tag

                'actually invoice is not sending to the delivery address. But it may be useful later
                dr("DeliveryAddressID") = DBNull.Value

                'Need to have the talent to modify this 
                dr("ContactPerson") = IIf(lblEmployee.Text = "", cSession.UserFullName, lblEmployee.Text)
                dr("Note") = txtNote.Text

                'no GUID required for invoice
                dr("GUID") = DBNull.Value
                dr("CurrencyID") = cSession.CurrencyID

                dr("PaymentTermID") = DBNull.Value
                dr("PaidAmount") = 0

                'Why CardProcessingFee and PaidAmount are defined here?
                dr("CardProcessingFee") = DBNull.Value
                dr("ShippingFee") = DBNull.Value
                'this address is to display in the invoice
                dr("InvoiceAddress") = txtInvoiceAddress.Text

                If bIsCompleted Then
                    dr("InvoiceStatusID") = 2
                Else
                    dr("InvoiceStatusID") = 1
                End If

                dr.EndEdit()

            End If

        Catch ex As Exception
            ' Save shows the error and stores nothing, so a partly built invoice is not saved.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when there is no header row. Otherwise it fills the header controls from row 0,
    ''' looks up the creating employee, binds the grid and recalculates totals. An error before the
    ''' employee call succeeds returns False; after it, the result stays True even if a later step
    ''' fails.
    ''' </summary>
    Private Function ShowValues() As Boolean

        Try
            If mdsMain.Tables("tblInvoice").Rows.Count <= 0 Then Return True
            Dim dr As DataRow
            dr = mdsMain.Tables("tblInvoice").Rows(0)

            lnkDealer.Text = IIf(IsDBNull(dr("DisplayName")), "", dr("DisplayName"))
            lnkDealer.Tag = dr("CustomerID")
            lblPurchaseRef.Text = dr("CustomerReference")
            lblInvoiceRef.Text = dr("InvoiceReference")
            lblChannel.Text = strChannelText
            lblFulfilmentOrderRef.Text = strFulfilmentOrderRef
            dtpDate.Value = dr("InvoiceDate")
            lblAccountNo.Text = IIf(IsDBNull(dr("AccountCode")), "", dr("AccountCode"))
            txtInvoiceAddress.Text = dr("InvoiceAddress")
            txtInvoiceAddress.Tag = dr("InvoiceAddressID")

            If IsDBNull(dr("InvoiceStatusID")) Then
                lblInvoiceStatus.Text = strIncompleteText
            Else
                ' Any status other than 2, including 1, shows the incomplete text.
                Select Case dr("InvoiceStatusID")
                    Case 2
                        lblInvoiceStatus.Text = strCompleteText

                        'Calls the Private Sub DisableButtonsForCompletedInv
                        DisableButtonsForCompletedInv()
                    Case Else
                        lblInvoiceStatus.Text = strIncompleteText
                End Select
            End If

            'Values
            miInvoiceID = CInt(dr("InvoiceID"))

            Dim dsEmp As New DataSet

            Dim oAuth As New cCalritroAuthentication

            Try

                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                ' Credentials from the session are attached to the service before the call.
                oWS.cCalritroAuthenticationValue = oAuth

                dsEmp = oWS.GetEmployee(CInt(dr("CreatedEmployeeID")), cSession.DealerCode)
                ShowValues = True
            Catch Soapex As System.Web.Services.Protocols.SoapException

                ' Only these two SOAP messages get their own text; any other SOAP fault returns
                ' False without a message.
                If Soapex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf Soapex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False

            Catch ex As Exception
                ' Other errors go to the outer handler, which shows the message.
                Throw ex
            End Try

            ' Name and ID are taken from the first employee row returned.
            lblEmployee.Text = dsEmp.Tables("tblEmployee").Rows(0)("FullName")
            lblEmployee.Tag = dsEmp.Tables("tblEmployee").Rows(0)("EmployeeID")
            ' bIsLoading is set only around binding the grid and recalculating totals.
            bIsLoading = True

            dgvDetails.DataSource = mdsMain.Tables("tblInvoiceDetail")
            BindGrid()

            'Why it is called here?
            CalculateTotals()

            bIsLoading = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    'This sub is used to disable the buttons and controls when the invoice is completed
    Private Sub DisableButtonsForCompletedInv()

        ' Called from ShowValues for status 2; it turns Print off again after CreateNew turned it
        ' on, and locks the free-text buttons and header controls.
        Try
            btnPrint.Enabled = False
            btnAddFreeText.Enabled = False
            btnRemoveFreeText.Enabled = False
            EnableEditControls(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
