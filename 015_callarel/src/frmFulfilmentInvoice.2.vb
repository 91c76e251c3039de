' Raises an invoice for a fulfilment order and shows its lines, totals and dealer in a two-panel
' header with an editable detail grid. The constructor stores the fulfilment order ID, reference
' and sale order IDs, then loads the shared dataset mdsMain from the web service. Load prepares
' the grid and labels, then calls Save. The other handlers read and change mdsMain's tables:
' tblFulfilmentOrder for the header, tblInvoice for preview, and tblInvoiceDetail for lines and
' totals. bIsSaved is cleared when a line is added, and Close checks it to decide whether to ask
' about saving.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmFulfilmentInvoice
    Inherits callarel.frmBase

#Region "Declarations"

    Private strCompleteText As String = "Completed Invoice"
    Private strIncompleteText As String = "Incomplete Invoice"
    Private strChannelText As String = "Fulfilment"

    ''' <summary>
    ''' Set only by the print button, just before Save is called.
    ''' </summary>
    Private bIsCompleted As Boolean = False
    Private bIsLoading As Boolean = False

#End Region

#Region "Form event"

    ''' <summary>
    ''' InitializeComponent runs first so that the designer controls exist. The IDs are stored
    ''' before SaleOrderList because that call passes miFulfilmentOrderID to the web service.
    ''' </summary>
    Sub New(ByVal iFulfilmentOrderID As Integer, ByVal strOrderRef As String, ByVal iSaleOrderID As Integer())
        InitializeComponent()
        miFulfilmentOrderID = iFulfilmentOrderID
        strFulfilmentOrderRef = strOrderRef
        miSaleOrderIDs = iSaleOrderID
        ' If the service call fails, the error is shown and mdsMain keeps its previous value,
        ' which may be Nothing. Load guards against that case.
        Call SaleOrderList()
        Call ChangeMode(enumMode.RaiseAndOpen)
    End Sub

    Private Sub frmFulfilmentInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Sets the navigation captions for whichever header panel is visible at startup.
            Call NavTitleChange()
            'intialize grid 
            Call InitializeGrid()
            ' Both labels use the session's tax wording, so the captions follow mCommon.sVATText
            ' instead of a fixed word.
            Label3.Text = mCommon.sVATText & ":"
            Label7.Text = "Apply " & mCommon.sVATText & ":"
            ' Save is reached only for a positive fulfilment order ID whose dataset loaded and
            ' holds at least one fulfilment order row. A zero or negative ID skips it.
            If (miFulfilmentOrderID > 0) Then
                If Not IsNothing(mdsMain) Then
                    If mdsMain.Tables("tblFulfilmentOrder").Rows.Count > 0 Then
                        Call Save()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Navigation Control"

    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        Call NavNext()
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        Call NavPrevious()
    End Sub

    '""""""""""""""""""""""""
    Private Sub NavNext()
        ' There are only two panels, so NavNext and NavPrevious each just swap which one is
        ' visible. Either button gives the same result.
        If (pnlHeaderMain.Visible = True) Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        Call NavTitleChange()
    End Sub

    Private Sub NavPrevious()
        If (pnlHeaderMain.Visible = True) Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        Call NavTitleChange()
    End Sub

    ''' <summary>
    ''' Each button is labelled with the title of the panel that is currently hidden, which is the
    ''' one a click will show.
    ''' </summary>
    Private Sub NavTitleChange()
        If (pnlHeaderMain.Visible = True) Then
            btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            btnNavNext.Text = strHeaderDetailTitle & " >>"
        Else
            btnNavPrevious.Text = "<< " & strHeaderMainTitle
            btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub

#End Region

#Region "Link label events"

    Private Sub lnkDealer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDealer.LinkClicked
        Try
            ' A Tag of -1 means no dealer is linked. Any other Tag is converted with CInt, so a
            ' non-numeric Tag raises an error that the Catch block shows.
            If lnkDealer.Tag = -1 Then Exit Sub
            ' bErp is fixed at True, so the If below always runs and the dealer dialog is always
            ' shown. The form is disposed after the dialog closes.
            Dim bErp As Boolean = True
            Dim oDealer As New frmDealer(CInt(lnkDealer.Tag), bErp)
            If bErp Then
                oDealer.DealerID = lnkDealer.Tag
                oDealer.SalestarOwner = Me
                oDealer.StartPosition = FormStartPosition.CenterParent
                oDealer.ShowDialog()
            End If
            oDealer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnklFulfilmentOrderRef_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklFulfilmentOrderRef.LinkClicked
        Try
            If IsNothing(mdsMain) Then Exit Sub
            ' The first row of tblFulfilmentOrder is the order handed to the sales dialog. With no
            ' rows, nothing opens.
            If mdsMain.Tables("tblFulfilmentOrder").Rows.Count <= 0 Then Exit Sub
            Dim drFulfilment As DataRow = mdsMain.Tables("tblFulfilmentOrder").Rows(0)
            Dim Frm As New frmFulfilmentSales
            Frm.StartPosition = FormStartPosition.CenterParent
            Frm.SelectFulfilOrder = drFulfilment
            Frm.ShowDialog()
            Frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Buttons Events"

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            Call ChangeMode(enumMode.Start)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Yes saves and then closes, No closes without saving, and Cancel leaves the form
            ' open. Once bIsSaved is True, the form closes without asking.
            If bIsSaved = False Then
                Select Case MessageBox.Show("Do you want to save changes?", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        Call Save()
                        Me.Close()
                    Case DialogResult.No
                        Me.Close()
                    Case DialogResult.Cancel
                End Select
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' The flag is set before Save, so it is already True while Save runs. It is never
            ' reset in this form.
            bIsCompleted = True
            Call Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddFreeText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFreeText.Click
        Try
            ' Tables(name) returns Nothing when the table is missing, so the method quits without
            ' error if tblInvoiceDetail was never loaded.
            If IsNothing(mdsMain.Tables("tblInvoiceDetail")) Then Exit Sub
            If mdsMain.Tables("tblInvoiceDetail").Rows.Count > 0 Then
                Dim drLastRow As DataRow = mdsMain.Tables("tblInvoiceDetail").Rows(mdsMain.Tables("tblInvoiceDetail").Rows.Count - 1)
                ' A new line is refused while the last line still has no product code or
                ' description, so at most one blank line is pending. The DBNull test comes first
                ' because comparing DBNull to "" would throw.
                If IsDBNull(drLastRow("ProductCode")) Or IsDBNull(drLastRow("ProductDescription")) Then Exit Sub
                If drLastRow("ProductCode") = "" Or drLastRow("ProductDescription") = "" Then Exit Sub
            End If
            'adding row in detail table
            Dim drNewRow As DataRow = mdsMain.Tables("tblInvoiceDetail").NewRow
            ' Every numeric field starts at zero so that CalculateTotals can add this line without
            ' hitting DBNull. SaleOrderDetailID is not assigned here, which is how CalculateTotals
            ' tells free-text lines from sale order lines.
            drNewRow("InvoiceID") = miInvoiceID
            drNewRow("ProductCode") = ""
            drNewRow("ProductDescription") = ""
            drNewRow("Quantity") = 0
            drNewRow("Price") = 0
            drNewRow("Discount") = 0
            drNewRow("Tax") = 0
            drNewRow("Total") = 0
            mdsMain.Tables("tblInvoiceDetail").Rows.Add(drNewRow)
            'Call function to bind data in grid
            Call BindGrid()
            ' Marks the form unsaved, so Close will ask about saving.
            bIsSaved = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            ' Preview needs at least one tblInvoice row. Otherwise an information message from the
            ' resource file is shown.
            If Not IsNothing(mdsMain.Tables("tblInvoice")) AndAlso mdsMain.Tables("tblInvoice").Rows.Count > 0 Then
                'Call subroutine to print
                Call PrintInvoice(mdsMain)
            Else
                mCommon.MsgBox(WinResourceFile.FreeTextInvoice_SelectValidInvoice, MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' The history is looked up by invoice ID and by the reference shown in lblInvoiceRef.
            Dim oHist As New frmHistory(mCommon.enumDocument.SalestarDocument_Invoice, miInvoiceID, lblInvoiceRef.Text, "")
            oHist.SalestarOwner = Me
            oHist.StartPosition = FormStartPosition.CenterScreen
            oHist.ShowDialog()
            oHist.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Invoice Creation"

    '""""""""""""""""""""""""
    Private Sub SaleOrderList()
        'List of only completed order
        Try
            ' Fetches the order data for this fulfilment order, scoped to the logged-in site and
            ' dealer code. The result replaces mdsMain completely.
            mdsMain = Common.oWS.SaleOrderSearchForFulfilmentInvoice(miFulfilmentOrderID, cSession.LogedInSiteID, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '""""""""""""""""""""""""
    'Create new Invoice
    Private Function CreateNewInvoice() As Boolean
        Try
            ' If tblInvoice has no rows, the function returns True right away and the header
            ' labels, grid and totals stay untouched.
            If mdsMain.Tables("tblInvoice").Rows.Count <= 0 Then Return True
            Dim drFulfilmentOrder As DataRow = mdsMain.Tables("tblFulfilmentOrder").Rows(0)
            ' A DBNull dealer name shows as blank text. The other fields are assigned as they are.
            lnkDealer.Text = IIf(IsDBNull(drFulfilmentOrder("DealerName")) = True, "", drFulfilmentOrder("DealerName"))
            ' CustomerID becomes the dealer link's Tag, and lnkDealer_LinkClicked later opens the
            ' dealer from it.
            lnkDealer.Tag = drFulfilmentOrder("CustomerID")
            lnklFulfilmentOrderRef.Text = drFulfilmentOrder("OrderReference")
            lnklFulfilmentOrderRef.Tag = drFulfilmentOrder("FulfilmentOrderID")
            lblFulfilmentOrderRef.Text = drFulfilmentOrder("OrderReference")
            lblFulfilmentOrderRef.Tag = drFulfilmentOrder("FulfilmentOrderID")
            lblPurchaseRef.Text = drFulfilmentOrder("CustomerReference")
            ' A new invoice reference is taken for this site and workstation each time the
            ' function reaches this point.
            lblInvoiceRef.Text = mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, mCommon.enumDocument.SalestarDocument_Invoice)
            Dim dsEmployee As New DataSet
            Dim oSecurity As New ws.cSalestarAuthentication
            Try
                oSecurity.UserName = cSession.UserName
                oSecurity.Password = cSession.Password
                ' The session credentials are attached to the shared service object before
                ' GetEmployee is called.
                Common.oWS.cSalestarAuthenticationValue = oSecurity
                dsEmployee = Common.oWS.GetEmployee(mCommon.LogedInEmployeeID, cSession.DealerCode)
                ' The return value is set to True here. A later exception caught by the outer
                ' handler leaves it True.
                CreateNewInvoice = True
            Catch oSoap As Web.Services.Protocols.SoapException
                ' Any SOAP fault makes the function return False, but a message box appears only
                ' when the fault text contains one of these two phrases. Any other SOAP fault
                ' returns False without a message.
                If oSoap.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf oSoap.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                ' Rethrows any other error to the outer handler, which shows its message.
                Throw ex
            End Try
            ' Takes the first employee row. If the table is empty, indexing Rows(0) throws and the
            ' outer handler shows the error.
            lblEmployee.Text = dsEmployee.Tables("tblEmployee").Rows(0)("FullName")
            lblEmployee.Tag = dsEmployee.Tables("tblEmployee").Rows(0)("EmployeeID")
            'bind data in grid
            Call BindGrid()
            'calculate totals 
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Grid Control"

    '""""""""""""""""""""""""""
    'Intialize the controls at runtime.
    Private Sub InitializeGrid()
        Try
            'call subroutine that work as formatting function
            GridStyling(dgvDetails)
            ' Users cannot add or delete rows directly, so the only way to add a line is the
            ' free-text button. AutoGenerateColumns is off, so only designer columns appear, and
            ' BindGrid configures them.
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.MultiSelect = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '""""""""""""""""""""""""
    'To bind the Data in Grid.
    Private Sub BindGrid()
        Try
            ' Each designer column is matched by name to a tblInvoiceDetail field. A column with
            ' any other name is hidden, so a new column must get its own Case entry to be shown.
            For Each col As DataGridViewColumn In dgvDetails.Columns
                Select Case col.Name
                    Case "Code"
                        col.Width = 160
                        col.DataPropertyName = "ProductCode"
                        col.HeaderText = "Product Code"
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.ReadOnly = False
                    Case "Description"
                        col.DataPropertyName = "ProductDescription"
                        col.HeaderText = "Description"
                        col.Width = 250
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.ReadOnly = False
                    Case "Quantity"
                        col.DataPropertyName = "Quantity"
                        col.HeaderText = "Quantity"
                        col.Width = 55
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = False
                    Case "Price"
                        ' The money columns are cast to DataGridViewTextBoxColumn to set their
                        ' format. If such a column were another type, the cast would throw and the
                        ' Catch block would show the error.
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = "Price"
                            .DataPropertyName = "Price"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' N2 displays two decimal places, so 12.5 appears as 12.50.
                            .DefaultCellStyle.Format = "N2"
                        End With
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.ReadOnly = False
                    Case "Discount"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = "Discount"
                            .DataPropertyName = "Discount"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "N2"
                        End With
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.ReadOnly = False
                    Case "TotalTax"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = mCommon.sVATText
                            ' The tax column's header follows the session's VAT wording, and the
                            ' column reads the Tax field.
                            .DataPropertyName = "Tax"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "N2"
                        End With
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.ReadOnly = False
                    Case "Total"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 80
                            .HeaderText = "Total"
                            .DataPropertyName = "Total"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "N2"
                        End With
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Total is the only read-only column. CalculateTotals writes Total itself
                        ' for free-text lines.
                        col.ReadOnly = True
                    Case Else
                        col.Visible = False
                End Select
            Next
            'subroutine for setting columns with non editable back color
            Call GridStylingSetEditableColor(dgvDetails)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Price , Tax Calculation"

    Private Sub CalculateTotals()
        Try
            If IsNothing(mdsMain) Then Exit Sub
            If IsNothing(mdsMain.Tables("tblInvoiceDetail")) Then Exit Sub
            ' If there are no detail lines, the method exits before clearing anything, so the
            ' total labels keep their earlier text.
            If mdsMain.Tables("tblInvoiceDetail").Rows.Count <= 0 Then Exit Sub
            ' The four running totals are cleared so that each call sums from scratch.
            dNetVal = Nothing : dTax = Nothing : dDiscount = Nothing : dGrossVal = Nothing
            Dim iResult As Integer
            For Each drRow As DataRow In mdsMain.Tables("tblInvoiceDetail").Rows
                ' A line whose SaleOrderDetailID does not parse as an integer, such as a free-text
                ' line where the field is blank, has its Total recalculated. Lines from sale
                ' orders keep the Total they were loaded with. For example, Price 12.50, Quantity
                ' 3 and Discount 2.50 give 12.50 × 3 − 2.50 = 35.00.
                If Int32.TryParse(drRow("SaleOrderDetailID").ToString, iResult) = False Then
                    drRow("Total") = (drRow("Price") * drRow("Quantity")) - drRow("Discount")
                End If
                ' Net is the sum of line Totals, which already have discounts taken off. Discount
                ' is summed only so it can be displayed.
                dNetVal = dNetVal + drRow("Total")
                dTax = dTax + drRow("Tax")
                dDiscount = dDiscount + drRow("Discount")
            Next

            ' Gross is net plus tax. For example, net 35.00 and tax 7.00 give a gross of 42.00.
            dGrossVal = dNetVal + dTax
            ' Each total is rounded to two places and shown with the session currency symbol in
            ' front.
            lblNetValue.Text = cSession.CurrencySymbol & Decimal.Round(dNetVal, 2)
            lblVAT.Text = cSession.CurrencySymbol & Decimal.Round(dTax, 2)
            lblDiscount.Text = cSession.CurrencySymbol & Decimal.Round(dDiscount, 2)
            lblGrossValue.Text = cSession.CurrencySymbol & Decimal.Round(dGrossVal, 2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
