' Shows a customer's cash-back voucher and kit-fund balances and lists, opens detail forms from
' them, and prints cash-back and kit-fund statements. Setting Customer stores the row, works out
' the type flag and loads only the balance table for today. The search button reloads all three
' service tables for the picked period, binds them to the grids and has SetMoreInfo disable More
' Info buttons on rows that have no details. Each statement command checks the period, runs that
' search first and passes the statement data to PrintReport or PrintReportCustomizable. Those read
' the shared customer fields and the company fields set by GetComapnyDetails, and Option Compare
' Text makes every "=" string test here case-insensitive.
Option Compare Text
Imports Guifreaks.NavigationBar
Imports Calritro.Reports
Imports calritro.cardtransaction
Imports Calritro.View.Common
Public Class frmCustomerCashBack

#Region "Varibales"
    ''' <summary>
    ''' Row given through the Customer property. It supplies CustomerID, CustomerTypeID,
    ''' CustomerReference and the display-name columns, and is handed unchanged to frmCustomer and
    ''' to the report name parameter.
    ''' </summary>
    Private drCustomer As DataRow 'Customer Data Row
    ''' <summary>
    ''' 1 for CustomerTypeID 1, 2 for type 6 and 3 for type 2. Any other type leaves the previous
    ''' value, which starts at 0. It picks the link text, the form opened by the link and the name
    ''' column used in reports.
    ''' </summary>
    Private IsDealerOrCustomer As Integer 'Dealer or customer flag
    ''' <summary>
    ''' Zero until a customer row is set. Search needs it above zero, and SetCustomerData compares
    ''' against it to skip reloading the same customer.
    ''' </summary>
    Private iCustomerID As Integer 'Customer ID
    Private iCustomerName As String 'Customer Name
    ''' <summary>
    ''' When True, clicking the customer link does nothing.
    ''' </summary>
    Private bFromCustomerScreen As Boolean = False
    ''' <summary>
    ''' Filled from the service's three tables. Only Rows(0) of dtBalance is read, so an empty
    ''' balance table raises an exception inside the caller's Try.
    ''' </summary>
    Private dtBalance As DataTable
    Private dtVoucher As DataTable
    Private dtKitFund As DataTable
    ''' <summary>
    ''' Company fields filled only by GetComapnyDetails. PrintReport and PrintReportCustomizable
    ''' read ComAddress as the company address, so it stays empty if that lookup failed.
    ''' </summary>
    Dim CRegName As String = ""
    Dim CTempAddress As String = ""
    Dim CAddress As String = ""
    Dim CPhone As String = ""
    Dim ComAddress As String = ""
    ''' <summary>
    ''' CustomerReference of the current customer, passed to the reports as the account code.
    ''' </summary>
    Dim sAccountCode As String = ""
#End Region

#Region "Constructors"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Setting this loads the customer at once through SetCustomerData, which touches controls and
    ''' calls the service, so assign FromCustomerScreen as well if the link should stay inactive.
    ''' </summary>
    Public WriteOnly Property Customer() As DataRow
        Set(ByVal value As DataRow)
            drCustomer = value
            Call SetCustomerData()
        End Set
    End Property

    Public WriteOnly Property FromCustomerScreen() As Boolean
        Set(ByVal value As Boolean)
            bFromCustomerScreen = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Switches the screen to the row in drCustomer. It clears the old data, loads the balances and
    ''' sets the type flag, account code and link text, but leaves the grids empty until a search is
    ''' run.
    ''' </summary>
    Private Sub SetCustomerData()
        Try
            ' A row with the same CustomerID as the one shown changes nothing, not even the link
            ' text. A DBNull CustomerID makes CType throw, and the Catch shows the message.
            If Not CType(drCustomer.Item("CustomerID"), Integer) = iCustomerID Then
                ' ClearScreen runs before iCustomerID changes, so the old lists and dates are gone
                ' even if the load below fails.
                ClearScreen()

                iCustomerID = CType(drCustomer.Item("CustomerID"), Integer)

                'Load the Vouchers and KitFund Details
                Dim ds As New DataSet()
                Cursor = Cursors.WaitCursor
                ' Both dates are today. Only the balance table is used from this result, and the
                ' voucher and kit-fund lists are fetched later by btnSelectionSearch_Click.
                ds = oWS.CustomerCashBackDetails(iCustomerID, Date.Now(), Date.Now(), cSession.DealerCode)


                ' The result counts only when it holds exactly three tables. Otherwise the balance
                ' boxes keep the "0.00" set by ClearScreen.
                If ds IsNot Nothing AndAlso ds.Tables.Count = 3 Then
                    dtBalance = ds.Tables("tblCustomerCashBackBalance")
                    If Not dtBalance Is Nothing Then
                        ' DBNull becomes 0, Decimal.Round takes two places using banker's
                        ' rounding, and the format adds thousands separators. For example,
                        ' 1234.567 shows as "1,234.57" and 2.345 shows as "2.34".
                        txtVoucherBalance.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(dtBalance.Rows(0)("CashbackControl")) = True, 0, dtBalance.Rows(0)("CashbackControl"))), 2), "#,##0.00")
                        txtKitFundBalance.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(dtBalance.Rows(0)("CashBackKitFund")) = True, 0, dtBalance.Rows(0)("CashBackKitFund"))), 2), "#,##0.00")
                    End If
                End If
                ' Resets the cursor on the normal path. The Catch resets it too if the service
                ' call or the table reads throw.
                Cursor = Cursors.Default

                ' The three checks are separate Ifs on a late-bound Object compare. A DBNull
                ' CustomerTypeID compares as not equal, so the flag keeps its previous value.
                If drCustomer.Item("CustomerTypeID") = 6 Then
                    IsDealerOrCustomer = 2
                End If

                If drCustomer.Item("CustomerTypeID") = 1 Then
                    IsDealerOrCustomer = 1
                End If

                If drCustomer.Item("CustomerTypeID") = 2 Then
                    IsDealerOrCustomer = 3
                End If
                ' Concatenating with "" turns a DBNull reference into an empty string instead of
                ' throwing.
                sAccountCode = drCustomer("CustomerReference") & ""

                If IsDealerOrCustomer = 1 Then 'Customer
                    ' Doubling "&" stops the label from treating it as an access-key marker, so a
                    ' name such as "A & B" shows as typed.
                    lnkCustomer.Text = drCustomer.Item("CustomerDispayName").ToString.Replace("&", "&&") & ""
                Else
                    ' Types 2 and 3 both show OrganisationName. For any other type the label keeps
                    ' whatever text it had before.
                    If IsDealerOrCustomer = 2 Then 'Dealer
                        lnkCustomer.Text = drCustomer.Item("OrganisationName").ToString.Replace("&", "&&") & ""
                    Else
                        If IsDealerOrCustomer = 3 Then
                            lnkCustomer.Text = drCustomer.Item("OrganisationName").ToString.Replace("&", "&&") & ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Restores the cursor here because the Try has no Finally, so an exception after the
            ' WaitCursor would otherwise leave it busy.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the voucher grid columns once on Load. AutoGenerateColumns is off, so binding
    ''' dtVoucher shows only the columns added here.
    ''' </summary>
    Private Sub CreateGridColumnStyleForVoucher()
        Try
            GridStyling(dgvVouchers)
            dgvVouchers.AllowUserToAddRows = False
            dgvVouchers.AutoGenerateColumns = False
            ' Visual styles are turned off so that the header styling applied by GridStyling is
            ' used instead of the system theme.
            dgvVouchers.EnableHeadersVisualStyles = False
            dgvVouchers.ScrollBars = ScrollBars.Both
            dgvVouchers.RowHeadersVisible = True
            dgvVouchers.MultiSelect = False
            dgvVouchers.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvVouchers.Columns.Add(AddDataGridViewColumn("Voucher Reference", "VoucherReference", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 95, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Date", "Date", 125, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Sale Order Reference", "SaleOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Amount", "Amount", 95, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Paid", "Paid", 95, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("Rejected", "Rejected", 95, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' SetMoreInfo and dgvVouchers_CellContentClick look up the cells named
            ' "ConnectionComponentID" and "bDirectPayment", so these two columns must keep those
            ' names.
            dgvVouchers.Columns.Add(AddDataGridViewColumn("ConnectionComponentID", "ConnectionComponentID", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvVouchers.Columns.Add(AddDataGridViewColumn("bDirectPayment", "bDirectPayment", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            ' The column is named "btnMoreInfo" because both the click handler and SetMoreInfo
            ' find it by that name. SetMoreInfo also casts its cells to
            ' DataGridViewDisableButtonCell, so it must stay this column type.
            Dim Button As New DataGridViewDisableButtonColumn()
            Button.Width = 60
            Button.HeaderText = "More Info"
            Button.ReadOnly = False
            Button.FlatStyle = FlatStyle.Standard
            Button.Name = "btnMoreInfo"
            Button.Text = "..."
            Button.UseColumnTextForButtonValue = True
            dgvVouchers.Columns.Add(Button)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the kit-fund grid columns the same way, with a LinkLabel column for the credit note
    ''' reference, which dgvKitFund_CellContentClick uses to open the invoice.
    ''' </summary>
    Private Sub CreateGridColumnStyleForKitFund()
        Try
            GridStyling(dgvKitFund)
            dgvKitFund.AllowUserToAddRows = False
            dgvKitFund.AutoGenerateColumns = False
            dgvKitFund.EnableHeadersVisualStyles = False
            dgvKitFund.ScrollBars = ScrollBars.Both
            dgvKitFund.RowHeadersVisible = True
            dgvKitFund.MultiSelect = False
            dgvKitFund.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvKitFund.Columns.Add(AddDataGridViewColumn("Credit Note Reference", "CreditNoteReference", 125, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvKitFund.Columns.Add(AddDataGridViewColumn("Date", "Date", 125, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvKitFund.Columns.Add(AddDataGridViewColumn("Amount", "Amount", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvKitFund.Columns.Add(AddDataGridViewColumn("Balance", "Balance", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' InvoiceID, AllocatedAmount and bRecordExists are read by name in
            ' dgvKitFund_CellContentClick, and bRecordExists also in SetMoreInfo.
            dgvKitFund.Columns.Add(AddDataGridViewColumn("InvoiceID", "InvoiceID", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvKitFund.Columns.Add(AddDataGridViewColumn("AllocatedAmount", "AllocatedAmount", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvKitFund.Columns.Add(AddDataGridViewColumn("bRecordExists", "bRecordExists", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            Dim Button As New DataGridViewDisableButtonColumn()
            Button.Width = 70
            Button.HeaderText = "More Info"
            Button.ReadOnly = False
            Button.FlatStyle = FlatStyle.Standard
            Button.Name = "btnMoreInfo"
            Button.Text = "..."
            Button.UseColumnTextForButtonValue = True
            dgvKitFund.Columns.Add(Button)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Shows the tables from the last search. It fills the balance boxes with the same rounding and
    ''' format as SetCustomerData and rebinds each grid only when its table is set.
    ''' </summary>
    Private Sub DisplayDetails()
        If Not dtBalance Is Nothing Then
            txtVoucherBalance.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(dtBalance.Rows(0)("CashbackControl")) = True, 0, dtBalance.Rows(0)("CashbackControl"))), 2), "#,##0.00")
            txtKitFundBalance.Text = Format(Decimal.Round(CDec(IIf(IsDBNull(dtBalance.Rows(0)("CashBackKitFund")) = True, 0, dtBalance.Rows(0)("CashBackKitFund"))), 2), "#,##0.00")
        End If

        If Not dtVoucher Is Nothing Then
            ' Setting DataSource replaces the grid rows, so the button cells are new and their
            ' enabled state must be applied again below.
            dgvVouchers.DataSource = dtVoucher
        End If

        If Not dtKitFund Is Nothing Then
            dgvKitFund.DataSource = dtKitFund
        End If

        If tcDetail.SelectedIndex = 0 Then
            tcDetail.SelectedTab = tpVouchers
        Else
            If tcDetail.SelectedIndex = 1 Then
                tcDetail.SelectedTab = tpKitFund
            End If
        End If

        ' Disables More Info buttons for the freshly bound rows. It runs only after both grids
        ' have been rebound.
        SetMoreInfo()
    End Sub

    ''' <summary>
    ''' The voucher button is disabled where bDirectPayment is False or DBNull, and the kit-fund
    ''' button where bRecordExists is False or DBNull. It only ever sets Enabled to False, so rows
    ''' that qualify keep the default enabled button.
    ''' </summary>
    Private Sub SetMoreInfo()
        For Each ro As DataGridViewRow In dgvVouchers.Rows
            Dim cb As DataGridViewDisableButtonCell = ro.Cells("btnMoreInfo")
            ' IIf evaluates both branches, so the cell value is read twice. DBNull maps to 0,
            ' which CBool turns into False and so disables the button.
            If Not CBool(IIf(IsDBNull(ro.Cells("bDirectPayment").Value) = True, 0, ro.Cells("bDirectPayment").Value)) Then
                cb.Enabled = False
            End If
        Next

        For Each ro As DataGridViewRow In dgvKitFund.Rows
            Dim cb As DataGridViewDisableButtonCell = ro.Cells("btnMoreInfo")
            If Not CBool(IIf(IsDBNull(ro.Cells("bRecordExists").Value) = True, 0, ro.Cells("bRecordExists").Value)) Then
                cb.Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets the filter and lists for a new customer. The From date defaults to one month back, so
    ''' on 15 March it becomes 15 February, but both pickers are unchecked, so a search ignores
    ''' them.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            Dim dtDefaultFrom As Date = DateAdd(DateInterval.Month, -1, Date.Now)
            dtpFrom.Value = dtDefaultFrom
            dtpTo.Value = Date.Now
            dtpFrom.Checked = False
            dtpTo.Checked = False
            tcDetail.SelectedTab = tpVouchers
            ' Only the rows are removed. The tables stay bound, so the grids show empty lists
            ' rather than being unbound.
            If Not dtVoucher Is Nothing Then
                dtVoucher.Rows.Clear()
            End If
            If Not dtKitFund Is Nothing Then
                dtKitFund.Rows.Clear()
            End If
            ' Shows zero balances until SetCustomerData or a search fills in real values.
            txtVoucherBalance.Text = Format("0.00", "0.00")
            txtKitFundBalance.Text = Format("0.00", "0.00")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Opens the customer search modally with this form as its CalritroOwner. No result is read
    ''' here, and the dialog is disposed when it closes.
    ''' </summary>
    Private Sub btnSearchCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCustomer.Click
        Try
            Dim co As New frmCustomerSearchSimple(False, 0)
            co.CalritroOwner = Me
            co.StartPosition = FormStartPosition.CenterScreen
            co.ShowDialog()
            co.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSelectionSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectionSearch.Click
        Try
            ' A customer must be chosen first, or the user is told to select one.
            If iCustomerID > 0 Then
                Dim ds As New DataSet()
                Cursor = Cursors.WaitCursor
                ' An unchecked From date is sent as "01/01/1800" and an unchecked To date as now.
                ' With both unchecked, the lists cover everything up to the present.
                ds = oWS.CustomerCashBackDetails(iCustomerID, IIf(dtpFrom.Checked, dtpFrom.Value, "01/01/1800"), IIf(dtpTo.Checked, dtpTo.Value, Date.Now()), cSession.DealerCode)

                ' Only a three-table result is taken. Any other result leaves the previous tables
                ' and grids unchanged.
                If ds IsNot Nothing AndAlso ds.Tables.Count = 3 Then
                    dtBalance = ds.Tables("tblCustomerCashBackBalance")
                    dtVoucher = ds.Tables("tblCustomerCashBackVoucherList")
                    dtKitFund = ds.Tables("tblCustomerCashBackKitFundList")
                    DisplayDetails()
                End If
                Cursor = Cursors.Default
            Else
                MsgBox("Please select a customer.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The Finally restores the cursor even when the service call or DisplayDetails throws.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Column setup must happen once, before any table is bound. Load runs after a Customer set
    ''' just before Show, so the customer data is kept in that case.
    ''' </summary>
    Private Sub frmCustomerCashBack_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            CreateGridColumnStyleForVoucher()
            CreateGridColumnStyleForKitFund()
            ' With no customer yet, the same date defaults as ClearScreen are applied and the link
            ' label is blanked.
            If iCustomerID <= 0 Then
                Dim dtDefaultFrom As Date = DateAdd(DateInterval.Month, -1, Date.Now)
                dtpFrom.Value = dtDefaultFrom
                dtpTo.Value = Date.Now
                dtpFrom.Checked = False
                dtpTo.Checked = False
                lnkCustomer.Text = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Opens the record behind the link, using IsDealerOrCustomer: the customer form for 1, the
    ''' dealer form for 2 and the web application for 3. Any other value opens nothing.
    ''' </summary>
    Private Sub lnkCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCustomer.Click
        Try
            If Not bFromCustomerScreen Then
                Cursor = Cursors.WaitCursor
                If IsDealerOrCustomer = 1 Then
                    Dim co As New frmCustomer
                    co.CustomerID = iCustomerID
                    co.CalritroOwner = Me
                    ' The customer form gets the same row this screen was loaded from, together
                    ' with the ID.
                    co.CustomerDataRow = drCustomer
                    co.StartPosition = FormStartPosition.CenterParent
                    co.ShowDialog()
                    co.Dispose()
                Else
                    If IsDealerOrCustomer = 2 Then
                        Dim bIsPermitted As Boolean = True
                        ' bIsPermitted is passed to the frmDealer constructor, and the dealer form
                        ' is shown only if it is still True afterwards.
                        Dim de As New frmDealer(iCustomerID, bIsPermitted)
                        If bIsPermitted Then
                            de.DealerID = iCustomerID
                            de.CalritroOwner = Me
                            de.StartPosition = FormStartPosition.CenterParent
                            de.ShowDialog()
                            de.Dispose()
                        Else
                            de = Nothing
                        End If
                    Else
                        If IsDealerOrCustomer = 3 Then
                            Dim bIsPermitted As Boolean = True
                            ' Exits straight after the call. The Finally below still resets the
                            ' cursor.
                            OpenB2BCustomerFromWebApplication(iCustomerID, Me)
                            Exit Sub
                        End If
                    End If
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Handles clicks in kit-fund rows: More Info opens the credit note details, and the reference
    ''' link opens the invoice.
    ''' </summary>
    Private Sub dgvKitFund_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvKitFund.CellContentClick
        Try
            ' A row index of -1 is the header row, which has no data to open.
            If e.RowIndex = -1 Then Exit Sub

            If Not dgvKitFund Is Nothing AndAlso dgvKitFund.Rows.Count > 0 Then
                ' Column names are compared case-insensitively because of Option Compare Text.
                If dgvKitFund.Columns(e.ColumnIndex).Name = "btnMoreInfo" Then
                    Dim sCreditNoteRef As String = ""
                    Dim iInvoiceID As Integer = 0
                    Dim decAddAmount As Decimal = 0
                    Dim decAllocatedAmount As Decimal = 0
                    Dim MoreInfo As New frmCustomerCashBackCreditNoteMoreDetails
                    Dim bIsPermitted As Boolean = False

                    sCreditNoteRef = IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("CreditNoteReference").Value) = True, "", dgvKitFund.Rows(e.RowIndex).Cells("CreditNoteReference").Value)
                    iInvoiceID = CInt(IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("InvoiceID").Value) = True, "", dgvKitFund.Rows(e.RowIndex).Cells("InvoiceID").Value))
                    decAddAmount = CDec(IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("Amount").Value) = True, "", dgvKitFund.Rows(e.RowIndex).Cells("Amount").Value))
                    decAllocatedAmount = CDec(IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("AllocatedAmount").Value) = True, "", dgvKitFund.Rows(e.RowIndex).Cells("AllocatedAmount").Value))
                    ' Uses the same rule as SetMoreInfo: DBNull or False in bRecordExists means no
                    ' details, so the click does nothing.
                    bIsPermitted = CBool(IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("bRecordExists").Value) = True, False, dgvKitFund.Rows(e.RowIndex).Cells("bRecordExists").Value))

                    If Not bIsPermitted Then
                        Exit Sub
                    End If

                    Cursor = Cursors.WaitCursor
                    MoreInfo.CalritroOwner = Me
                    MoreInfo.StartPosition = FormStartPosition.CenterScreen
                    MoreInfo.InvoiceID = iInvoiceID
                    MoreInfo.CreditNoteRef = sCreditNoteRef
                    ' The row's Amount goes in as the credit note value and its AllocatedAmount as
                    ' the used amount.
                    MoreInfo.CrediteNoteVal = decAddAmount
                    MoreInfo.UtiLizedAmt = decAllocatedAmount
                    MoreInfo.ShowDialog()


                    MoreInfo.Dispose()
                    MoreInfo = Nothing
                    Cursor = Cursors.Default
                Else
                    ' A click on the credit note reference link opens the invoice for that row's
                    ' InvoiceID.
                    If dgvKitFund.Columns(e.ColumnIndex).Name = "CreditNoteReference" Then
                        Cursor = Cursors.WaitCursor

                        Dim iInvoiceId As Integer = 0
                        iInvoiceId = CInt(IIf(IsDBNull(dgvKitFund.Rows(e.RowIndex).Cells("InvoiceID").Value) = True, "", dgvKitFund.Rows(e.RowIndex).Cells("InvoiceID").Value))
                        ' FormLoaded returns True if a form named "frmInvoice" is already open in
                        ' this form's owner chain. In that case nothing new opens.
                        Dim bIsPermitted As Boolean = FormLoaded("frmInvoice")
                        If bIsPermitted Then
                            Exit Sub
                        End If

                        Dim co As New frmInvoice()

                        co.CalritroOwner = Me
                        co.StartPosition = FormStartPosition.CenterScreen
                        ' The invoice form is shown modelessly, and the invoice ID is assigned
                        ' only after Show.
                        co.Show()
                        co.SelectedInvoiceID(False) = iInvoiceId

                        Cursor = Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks in voucher rows. Only the More Info column reacts, and only for rows with
    ''' bDirectPayment True.
    ''' </summary>
    Private Sub dgvVouchers_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvVouchers.CellContentClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            If Not dgvVouchers Is Nothing AndAlso dgvVouchers.Rows.Count > 0 Then
                If dgvVouchers.Columns(e.ColumnIndex).Name = "btnMoreInfo" Then
                    Dim iConnectionComponentID As Integer
                    Dim bDirectPayment As Boolean = False
                    ' A DBNull ConnectionComponentID becomes 0.
                    iConnectionComponentID = CInt(IIf(IsDBNull(dgvVouchers.Rows(e.RowIndex).Cells("ConnectionComponentID").Value) = True, 0, dgvVouchers.Rows(e.RowIndex).Cells("ConnectionComponentID").Value))
                    bDirectPayment = CBool(IIf(IsDBNull(dgvVouchers.Rows(e.RowIndex).Cells("bDirectPayment").Value) = True, False, dgvVouchers.Rows(e.RowIndex).Cells("bDirectPayment").Value))

                    ' Same rule as SetMoreInfo: without a direct payment, the voucher has no
                    ' details to show.
                    If Not bDirectPayment Then
                        Exit Sub
                    End If

                    Dim VoucherInfo As New frmCustomerCashBackVoucherDetails
                    VoucherInfo.CalritroOwner = Me
                    VoucherInfo.StartPosition = FormStartPosition.CenterScreen
                    VoucherInfo.ConnectionComponentID = iConnectionComponentID
                    VoucherInfo.ShowDialog()
                    VoucherInfo.Dispose()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for an open form by Name among the forms owned by this form and by up to three levels
    ''' of CalritroOwner above it. Option Compare Text makes the name match case-insensitive. The
    ''' first and second owners are cast to frmBase when their own owner is followed, so each must
    ''' derive from it.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each F As Form In OwnedForms
            If FormName = F.Name Then
                Return True
            End If
        Next

        If CalritroOwner Is Nothing Then
            Return False
        Else
            For Each F As Form In CalritroOwner.OwnedForms
                If FormName = F.Name Then
                    Return True
                End If
            Next

            If (CType(CalritroOwner, frmBase)).CalritroOwner Is Nothing Then
                Return False
            Else
                For Each F As Form In (CType(CalritroOwner, frmBase)).CalritroOwner.OwnedForms
                    If FormName = F.Name Then
                        Return True
                    End If
                Next

                If (CType((CType(CalritroOwner, frmBase)).CalritroOwner, frmBase)).CalritroOwner Is Nothing Then
                    Return False
                Else
                    For Each F As Form In (CType((CType(CalritroOwner, frmBase)).CalritroOwner, frmBase)).CalritroOwner.OwnedForms
                        If FormName = F.Name Then
                            Return True
                        End If
                    Next

                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Entering either tab re-applies the button states to both grids, so rows bound while a tab
    ''' was hidden still get them.
    ''' </summary>
    Private Sub tpKitFund_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpKitFund.Enter
        Try
            SetMoreInfo()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub tpVouchers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpVouchers.Enter
        Try
            SetMoreInfo()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Prints a statement for the picked period. Both dates must be checked and From must not be
    ''' after To, so From 10/03 with To 01/03 gives "Invalid date period.".
    ''' </summary>
    Private Sub btnStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If dtpFrom.Checked And dtpTo.Checked Then
                If dtpFrom.Value > dtpTo.Value Then
                    MsgBox("Invalid date period.", MsgBoxStyle.Information, "calritro connect")
                Else
                    ' The search runs first so the grids and balance boxes match the period being
                    ' printed. The summary report reads its balances from those boxes.
                    btnSelectionSearch_Click(Nothing, Nothing)
                    Dim ds As DataSet = oWS.CustomerCashBackStatement(iCustomerID, IIf(dtpFrom.Checked, dtpFrom.Value, "01/01/1800"), IIf(dtpTo.Checked, dtpTo.Value, Date.Now), cSession.DealerCode, False)
                    ' A statement with no rows shows a message instead of opening the report.
                    If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                        Cursor.Current = Cursors.WaitCursor
                        PrintReport(ds, True)
                        Cursor.Current = Cursors.Default
                    Else
                        MsgBox("No records found for the selected period.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("Period must be specified.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first row of the dealer's company list into the ByRef outputs and the company
    ''' fields. For example, address "1 High St" with phone "0123" gives ComAddress "1 High St
    ''' Tel: 0123".
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dtCompany As DataTable
            Dim drCompany As DataRow
            Dim dsCompany As New DataSet()
            dsCompany = oWS.CompanyList(cSession.DealerCode)
            If dsCompany.Tables(0).Rows.Count > 0 Then
                dtCompany = dsCompany.Tables(0)
                drCompany = dtCompany.Rows(0)
                CompanyName = IIf(IsDBNull(drCompany("TradingName")) = True, "", drCompany("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompany("FullAddress")) = True, "", drCompany("FullAddress"))
                Registration = IIf(IsDBNull(drCompany("RegisteredName")) = True, "", drCompany("RegisteredName"))
                CRegName = IIf(IsDBNull(drCompany("RegisteredName")) = True, "", drCompany("RegisteredName"))
                CTempAddress = IIf(IsDBNull(drCompany("FullAddress")) = True, "", drCompany("FullAddress"))
                CAddress = CTempAddress
                ' A DBNull phone gives "", so ComAddress then ends with the three separating
                ' spaces.
                CPhone = IIf(IsDBNull(drCompany("Phone")) = True, "", "Tel: " & drCompany("Phone"))
                ComAddress = CAddress & "   " & CPhone
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Like GetComapnyDetails, but it takes the address from FullAddressLines, leaves the form's
    ''' company fields unchanged and shows any error in a message box.
    ''' </summary>
    Private Sub GetComapnyDetailsForHeader(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dtCompany As DataTable
            Dim drCompany As DataRow
            Dim dsCompany As DataSet = oWS.CompanyList(cSession.DealerCode)
            If dsCompany.Tables(0).Rows.Count > 0 Then
                dtCompany = dsCompany.Tables(0)
                drCompany = dtCompany.Rows(0)
                CompanyName = IIf(IsDBNull(drCompany("TradingName")) = True, "", drCompany("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompany("FullAddressLines")) = True, "", drCompany("FullAddressLines"))
                Registration = IIf(IsDBNull(drCompany("RegisteredName")) = True, "", drCompany("RegisteredName"))

            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a cash-back statement. IsSummary picks the summary report, which adds balance and
    ''' printed-by parameters, over the detailed one. Both take their header values from the company
    ''' fields and from drCustomer. rpt is declared As Object, so the report calls are late-bound.
    ''' </summary>
    Private Sub PrintReport(ByVal ReportData As DataSet, ByVal IsSummary As Boolean)
        Try
            If Not IsSummary Then
                Dim rpt As Object = New rptCashBackStatment
                Dim FrmReport As frmReportViewer = New frmReportViewer()
                Dim crParams As CrystalDecisions.Shared.ParameterDiscreteValue() = New CrystalDecisions.Shared.ParameterDiscreteValue(9) {}
                Dim SaleOrderReference As String = ""
                Dim CompanyName, Registration, CompanyAddress As String
                ' Called so that ComAddress is filled, which is what is sent as CompanyAddress.
                ' The ByRef CompanyAddress output is not sent.
                GetComapnyDetails(CompanyName, CompanyAddress, Registration)

                Dim iSystemSettingCompanyLogo, iLoggedInSiteID As Integer
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                    iSystemSettingCompanyLogo = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
                Else
                    iSystemSettingCompanyLogo = 1
                End If
                If iSystemSettingCompanyLogo = 0 Then iSystemSettingCompanyLogo = 1

                Dim drCompany As DataRow
                Dim sCompRegNo, sVatRegNo As String
                ' ConsiderSiteAsCompany decides whether the VAT number comes from the logged-in
                ' site or from the company row.
                If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                    drCompany = cSession.CompanyData.Tables(0).Rows(0)
                    sCompRegNo = IIf(IsDBNull(drCompany("CompanyRegNumber")) = True, "", drCompany("CompanyRegNumber"))
                    If ConsiderSiteAsCompany() Then
                        sVatRegNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    Else
                        sVatRegNo = IIf(IsDBNull(drCompany("VatRegNumber")) = True, "", drCompany("VatRegNumber"))
                    End If
                Else
                    sCompRegNo = ""
                    sVatRegNo = ""
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iLoggedInSiteID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                    ' For setting 48 values 1 or 2, a company row without a site logo, or with
                    ' bUseSiteLogo off, has the logo fields cleared on every row of
                    ' cSession.CompanyData. That change stays in the session data for later
                    ' reports.
                    If (iLoggedInSiteID = 1) Or (iLoggedInSiteID = 2) Then
                        Dim bIsCompanyLogo As Boolean = False
                        If Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) = True AndAlso CBool(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo")) = True Then
                            bIsCompanyLogo = True
                        Else
                            For Each drow As DataRow In cSession.CompanyData.Tables(0).Rows
                                drow("bUseSiteLogo") = False
                                drow("SiteLogo") = DBNull.Value
                            Next
                        End If
                    End If
                End If
                crParams(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(5) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(6) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(7) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(8) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(9) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(0).Value = CompanyName
                crParams(1).Value = ComAddress
                ' Both numbers share one parameter, as "VAT Number : <vat> Registration Number :
                ' <reg>". Either number is empty when missing.
                crParams(2).Value = "VAT Number : " & sVatRegNo & " Registration Number : " & sCompRegNo
                ' The picker values are used even if unchecked, which is why every caller first
                ' requires both dates to be checked.
                crParams(3).Value = dtpFrom.Value
                crParams(4).Value = dtpTo.Value
                crParams(5).Value = cSession.CurrencySymbol
                crParams(6).Value = sAccountCode
                ' Any type other than 1, both dealer and type 3, is printed under
                ' OrganisationName.
                If IsDealerOrCustomer = 1 Then 'Customer
                    crParams(7).Value = drCustomer.Item("CustomerDispayName").ToString & ""
                Else
                    crParams(7).Value = drCustomer.Item("OrganisationName").ToString & ""
                End If
                ' The customer address comes from the first statement row, so callers only print
                ' when Tables(0) has at least one row.
                crParams(8).Value = ReportData.Tables(0).Rows(0).Item("CustomerAddress")
                rpt.SetDataSource(ReportData.Tables(0))
                ' The logo subreport is fed from the session company data, including any logo
                ' fields cleared above.
                rpt.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                FrmReport.crvReport.ReportSource = rpt
                rpt.ParameterFields("Dealer").CurrentValues.Add(crParams(7))
                rpt.ParameterFields("DateFrom").CurrentValues.Add(crParams(3))
                rpt.ParameterFields("ToDate").CurrentValues.Add(crParams(4))
                rpt.ParameterFields("AccountCode").CurrentValues.Add(crParams(6))
                rpt.ParameterFields("CurrencySymbol").CurrentValues.Add(crParams(5))
                rpt.ParameterFields("Vat&CompanyRegistrationNumber").CurrentValues.Add(crParams(2))
                rpt.ParameterFields("CompanyName").CurrentValues.Add(crParams(0))
                rpt.ParameterFields("CompanyAddress").CurrentValues.Add(crParams(1))
                rpt.ParameterFields("CustomerAddress").CurrentValues.Add(crParams(8))
                ' ShowDialog blocks until the viewer closes, so the report is closed and disposed
                ' only after the user is done with it.
                FrmReport.ShowDialog()
                FrmReport.Dispose()
                rpt.Close()
                rpt.Dispose()
            Else
                Dim rpt As Object = New rptCashBackStatmentSummary
                Dim FrmReport As frmReportViewer = New frmReportViewer()
                ' Twelve slots, because the summary report also takes the two balances and the
                ' user name.
                Dim crParams As CrystalDecisions.Shared.ParameterDiscreteValue() = New CrystalDecisions.Shared.ParameterDiscreteValue(11) {}
                Dim SaleOrderReference As String = ""

                Dim CompanyName, Registration, CompanyAddress As String
                GetComapnyDetails(CompanyName, CompanyAddress, Registration)

                Dim iSystemSettingCompanyLogo, iLoggedInSiteID As Integer
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                    iSystemSettingCompanyLogo = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
                Else
                    iSystemSettingCompanyLogo = 1
                End If
                If iSystemSettingCompanyLogo = 0 Then iSystemSettingCompanyLogo = 1

                Dim drCompany As DataRow
                Dim sCompRegNo, sVatRegNo As String
                If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                    drCompany = cSession.CompanyData.Tables(0).Rows(0)
                    sCompRegNo = IIf(IsDBNull(drCompany("CompanyRegNumber")) = True, "", drCompany("CompanyRegNumber"))
                    If ConsiderSiteAsCompany() Then
                        sVatRegNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    Else
                        sVatRegNo = IIf(IsDBNull(drCompany("VatRegNumber")) = True, "", drCompany("VatRegNumber"))
                    End If
                Else
                    sCompRegNo = ""
                    sVatRegNo = ""
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iLoggedInSiteID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                    If (iLoggedInSiteID = 1) Or (iLoggedInSiteID = 2) Then
                        Dim bIsCompanyLogo As Boolean = False
                        If Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) = True AndAlso CBool(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo")) = True Then
                            bIsCompanyLogo = True
                        Else
                            For Each drow As DataRow In cSession.CompanyData.Tables(0).Rows
                                drow("bUseSiteLogo") = False
                                drow("SiteLogo") = DBNull.Value
                            Next
                        End If
                    End If
                End If


                crParams(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(5) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(6) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(7) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(8) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(9) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(10) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(11) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParams(0).Value = CompanyName
                crParams(1).Value = ComAddress
                crParams(2).Value = "VAT Number : " & sVatRegNo & " Registration Number : " & sCompRegNo
                crParams(3).Value = dtpFrom.Value
                crParams(4).Value = dtpTo.Value
                crParams(5).Value = cSession.CurrencySymbol
                crParams(6).Value = sAccountCode
                If IsDealerOrCustomer = 1 Then 'Customer
                    crParams(7).Value = drCustomer.Item("CustomerDispayName").ToString & ""
                Else
                    crParams(7).Value = drCustomer.Item("OrganisationName").ToString & ""
                End If

                crParams(8).Value = ReportData.Tables(0).Rows(0).Item("CustomerAddress")
                ' The balances are sent as the displayed text, for example "1,234.57", taken from
                ' the boxes the preceding search refreshed. Slot 9 holds the kit-fund balance and
                ' slot 10 the voucher balance.
                crParams(9).Value = txtKitFundBalance.Text.Trim
                crParams(10).Value = txtVoucherBalance.Text.Trim
                crParams(11).Value = cSession.UserName

                rpt.SetDataSource(ReportData.Tables(0))
                rpt.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                FrmReport.crvReport.ReportSource = rpt
                rpt.ParameterFields("Dealer").CurrentValues.Add(crParams(7))
                rpt.ParameterFields("DateFrom").CurrentValues.Add(crParams(3))
                rpt.ParameterFields("ToDate").CurrentValues.Add(crParams(4))
                rpt.ParameterFields("AccountCode").CurrentValues.Add(crParams(6))
                rpt.ParameterFields("CurrencySymbol").CurrentValues.Add(crParams(5))
                rpt.ParameterFields("Vat&CompanyRegistrationNumber").CurrentValues.Add(crParams(2))
                rpt.ParameterFields("CompanyName").CurrentValues.Add(crParams(0))
                rpt.ParameterFields("CompanyAddress").CurrentValues.Add(crParams(1))
                rpt.ParameterFields("CustomerAddress").CurrentValues.Add(crParams(8))
                ' The CashBackBalance parameter receives the voucher balance text.
                rpt.ParameterFields("CashBackBalance").CurrentValues.Add(crParams(10))
                rpt.ParameterFields("KitFundBalance").CurrentValues.Add(crParams(9))
                rpt.ParameterFields("PrintedBy").CurrentValues.Add(crParams(11))
                FrmReport.ShowDialog()
                FrmReport.Dispose()
                rpt.Close()
                rpt.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves the split button, for the detailed statement, and the summary menu item.
    ''' The sender's Name picks the case, and any other name does nothing.
    ''' </summary>
    Private Sub tssbStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tssbStatement.ButtonClick, tsmiSumStatement.Click
        Try
            Dim itemName As String = ""
            Cursor = Cursors.WaitCursor

            If TypeOf sender Is ToolStripMenuItem Then
                itemName = CType(sender, ToolStripMenuItem).Name
            End If

            If TypeOf sender Is ToolStripSplitButton Then
                itemName = CType(sender, ToolStripSplitButton).Name
            End If

            If TypeOf sender Is Button Then
                itemName = CType(sender, Button).Name
            End If

            Select Case itemName
                Case "tssbStatement"
                    If dtpFrom.Checked And dtpTo.Checked Then
                        If dtpFrom.Value > dtpTo.Value Then
                            MsgBox("Invalid date period.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            ' Refreshes the grids and balances for the same period before the
                            ' statement is fetched.
                            btnSelectionSearch_Click(Nothing, Nothing)
                            ' The final False asks the service for detailed statement data. The
                            ' summary case passes True.
                            Dim ds As DataSet = oWS.CustomerCashBackStatement(iCustomerID, IIf(dtpFrom.Checked, dtpFrom.Value, "01/01/1800"), IIf(dtpTo.Checked, dtpTo.Value, Date.Now), cSession.DealerCode, False)
                            If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                Cursor.Current = Cursors.WaitCursor
                                PrintReport(ds, False)
                            Else
                                MsgBox("No records found for the selected period.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        End If
                    Else
                        MsgBox("Period must be specified.", MsgBoxStyle.Information, "calritro connect")
                    End If
                Case "tsmiSumStatement"
                    If dtpFrom.Checked And dtpTo.Checked Then
                        If dtpFrom.Value > dtpTo.Value Then
                            MsgBox("Invalid date period.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            btnSelectionSearch_Click(Nothing, Nothing)
                            Dim ds As DataSet = oWS.CustomerCashBackStatement(iCustomerID, IIf(dtpFrom.Checked, dtpFrom.Value, "01/01/1800"), IIf(dtpTo.Checked, dtpTo.Value, Date.Now), cSession.DealerCode, True)
                            If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                Cursor.Current = Cursors.WaitCursor
                                PrintReport(ds, True)
                            Else
                                MsgBox("No records found for the selected period.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        End If
                    Else
                        MsgBox("Period must be specified.", MsgBoxStyle.Information, "calritro connect")
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Restores the cursor after the report viewer closes or after any error.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-row "Parameters" table of header values, merges it into the statement data and
    ''' hands the combined set to PrintKitFundStatement. Only the non-summary path does this.
    ''' </summary>
    Private Sub PrintReportCustomizable(ByVal ReportData As DataSet, ByVal IsSummary As Boolean)
        Try
            Dim FrmReport As frmReportViewer = New frmReportViewer()
            If Not IsSummary Then
                Dim SaleOrderReference As String = ""
                Dim CompanyName, Registration, CompanyAddress As String
                GetComapnyDetails(CompanyName, CompanyAddress, Registration)
                Dim drCompany As DataRow
                Dim sCompRegNo, sVatRegNo As String
                If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                    drCompany = cSession.CompanyData.Tables(0).Rows(0)
                    sCompRegNo = IIf(IsDBNull(drCompany("CompanyRegNumber")) = True, "", drCompany("CompanyRegNumber"))
                    If ConsiderSiteAsCompany() Then
                        sVatRegNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    Else
                        sVatRegNo = IIf(IsDBNull(drCompany("VatRegNumber")) = True, "", drCompany("VatRegNumber"))
                    End If

                Else
                    sCompRegNo = ""
                    sVatRegNo = ""
                End If
                Dim dtParameters As DataTable
                dtParameters = New DataTable("Parameters")
                Dim ds As New DataSet()

                ' These columns are created without a type, so they are String columns, and the
                ' dates below are stored in their string form.
                dtParameters.Columns.Add(New DataColumn("CompanyName"))
                dtParameters.Columns.Add(New DataColumn("CompanyAddress"))
                dtParameters.Columns.Add(New DataColumn("VATRegNumber"))
                dtParameters.Columns.Add(New DataColumn("DateFrom"))
                dtParameters.Columns.Add(New DataColumn("DateTo"))
                dtParameters.Columns.Add(New DataColumn("CurrencySymbol"))
                dtParameters.Columns.Add(New DataColumn("CustomerReference"))
                dtParameters.Columns.Add(New DataColumn("CustomerName"))
                dtParameters.Columns.Add(New DataColumn("CustomerAddress"))
                dtParameters.Columns.Add(New DataColumn("TotalKitFundSummary"))
                dtParameters.Columns.Add(New DataColumn("TotalOutstandingAmountSummary"))
                dtParameters.Columns.Add(New DataColumn("TotalUtilizedAmountSummary"))
                Dim drParameters As DataRow
                drParameters = dtParameters.NewRow()
                drParameters("CompanyName") = CompanyName
                drParameters("CompanyAddress") = ComAddress
                drParameters("VATRegNumber") = "VAT Number : " & sVatRegNo & " Registration Number : " & sCompRegNo
                drParameters("DateFrom") = dtpFrom.Value
                drParameters("DateTo") = dtpTo.Value
                drParameters("CurrencySymbol") = cSession.CurrencySymbol
                drParameters("CustomerReference") = sAccountCode

                If IsDealerOrCustomer = 1 Then 'Customer
                    drParameters("CustomerName") = drCustomer.Item("CustomerDispayName").ToString & ""
                Else
                    drParameters("CustomerName") = drCustomer.Item("OrganisationName").ToString & ""
                End If
                ' The address comes from the first statement row, which the caller has already
                ' checked exists.
                drParameters("CustomerAddress") = ReportData.Tables(0).Rows(0).Item("CustomerAddress")
                dtParameters.Rows.Add(drParameters)
                ds.Merge(dtParameters)

                ' Merge adds the header table to ReportData, so the statement rows and header
                ' values reach PrintKitFundStatement in one DataSet.
                ReportData.Merge(dtParameters)
                Call PrintKitFundStatement(ReportData, 0, 0, 3, 0, False, "", "", False, "")
            End If
            FrmReport.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the kit-fund statement with the same period checks as the cash-back statements, but
    ''' fetches its data from CustomerKitFundStatement.
    ''' </summary>
    Private Sub tsmiKitFundStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiKitFundStatement.Click
        Try
            Dim itemName As String = ""
            Cursor = Cursors.WaitCursor

            If TypeOf sender Is ToolStripMenuItem Then
                itemName = CType(sender, ToolStripMenuItem).Name
            End If

            Select Case itemName
                Case "tsmiKitFundStatement"
                    If dtpFrom.Checked And dtpTo.Checked Then
                        If dtpFrom.Value > dtpTo.Value Then
                            MsgBox("Invalid date period.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            ' The grids and balances are refreshed for the period first, matching
                            ' the other statement commands.
                            btnSelectionSearch_Click(Nothing, Nothing)
                            Dim ds As DataSet = oWS.CustomerKitFundStatement(iCustomerID, IIf(dtpFrom.Checked, dtpFrom.Value, "01/01/1800"), IIf(dtpTo.Checked, dtpTo.Value, Date.Now), cSession.DealerCode)
                            ' Only a statement with rows is printed, because
                            ' PrintReportCustomizable reads the first row's CustomerAddress.
                            If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                Cursor.Current = Cursors.WaitCursor
                                PrintReportCustomizable(ds, False)
                            Else
                                MsgBox("No records found for the selected period.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        End If
                    Else
                        MsgBox("Period must be specified.", MsgBoxStyle.Information, "calritro connect")
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
