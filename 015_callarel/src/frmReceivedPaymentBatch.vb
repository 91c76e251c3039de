' Collects a batch of received customer payments in a grid, checks the lines against a batch total
' and the web service, and posts them as payment records. Load reads a system setting and a user
' right that switch on bulk settlement import. It then sets the currency, builds the grid columns
' and fills the lookup lists. Each edit, added row or deleted row subtracts the line amounts from
' the typed total, so txtAmount shows what is left. Validate sends the changed lines to
' ReceiveMakeBatchPaymentsValidate and enables Post only when every returned line has a
' CustomerID. Post re-validates, lets BindData turn the lines into payment, card and allocation
' rows, and submits them. Import reads a workbook sheet, has the service match invoices, and
' appends the returned lines flagged bAddedByFile.
Option Compare Text
Imports Calritro.View.Common
Imports System.Data.OleDb

''' <summary>
''' The grid copies its three customer fields from mstrCustomerRef, micustomerID and
''' mstrCustomerName after the customer search dialog closes with OK. Inside this class those
''' members are written only through the public property setters, with this form passed to the
''' dialog as CalritroOwner.
''' </summary>
Public Class frmReceivedPaymentBatch

#Region " Private Members "

    ''' <summary>
    ''' Card types for the retail sale channel in the logged-in country. The first table's default
    ''' view feeds the Card Type combo column, so this set must be loaded before card columns are
    ''' built.
    ''' </summary>
    Private dsCardType As DataSet
    ''' <summary>
    ''' Default view of the grid's working table and the grid's data source. Its AllowNew, AllowEdit
    ''' and AllowDelete flags are switched off after a clean validation and on again by Edit, a
    ''' failed validation or a failed post check.
    ''' </summary>
    Private mdvPayment As DataView
    ''' <summary>
    ''' Reset to 0 whenever the payment method or currency changes. BindPaymentData loads this
    ''' payment when it is positive and the -1 template otherwise.
    ''' </summary>
    Private miPaymentID As Integer
    Private miSaleChannelID As mCommon.SaleOrderChannel
    ''' <summary>
    ''' Last payment row BindData appended to mdspayments, one per batch line. AcceptPayment reads
    ''' its PaymentID.
    ''' </summary>
    Private mdrPayment As DataRow
    ''' <summary>
    ''' Working table "tblPayment" behind the grid. CreateDynamicDataSet rebuilds it, and Validate
    ''' and Post replace it with the set the validation service returns. Its changed rows are what
    ''' gets validated and posted.
    ''' </summary>
    Private mdspaymentsDynamic As New DataSet
    ''' <summary>
    ''' Payment list from the service. BindData appends a row here mirroring each submitted payment
    ''' row, but Post submits mdsPaymentAll, not this set.
    ''' </summary>
    Private mdspayments As New DataSet
    Private mdsBindedPayment As New DataSet
    Private t As DataTable
    Private mdsDataLookups As DataSet
    ''' <summary>
    ''' CurrencyID of the row flagged bBaseCurrency, or 0 when no row is flagged. ListCurrency uses
    ''' it only to preselect the combo.
    ''' </summary>
    Private miBaseCurrency As Integer
    ''' <summary>
    ''' True after a validation in which no returned line had CustomerID 0. It decides whether the
    ''' grid is locked and Post enabled.
    ''' </summary>
    Private bEnablePost As Boolean = True
    Private bshowCustomerFeilds As Boolean
    ''' <summary>
    ''' Payments built by BindData and submitted by Post. BindData's Catch sets it to an empty set,
    ''' so Post's GetChanges finds nothing and nothing is sent.
    ''' </summary>
    Private mdsPaymentAll As DataSet
    Private mFromDate As DateTime
    Private mToDate As DateTime
    ''' <summary>
    ''' Reference from GetNextReference, drawn anew for each batch line, so every payment gets its
    ''' own Reference while all share the BatchReference typed in txtRefence.
    ''' </summary>
    Private mstrPaymentReference As String
    ''' <summary>
    ''' Details of the selected currency, filled by SetCurrencyDetails. An ExchangeRate of 0 means
    ''' no rate was found, and Validatedata then rejects a non-base currency.
    ''' </summary>
    Private Currency As New CurrencyDetails()
    ''' <summary>
    ''' Batch total captured from txtAmount the first time a remainder is computed, at which point
    ''' txtAmount is disabled. Later recounts start from this value. Example: typing 500 and then a
    ''' 200 line stores 500 here and shows 300.00.
    ''' </summary>
    Private intInitialtotalAmount As Decimal
    ''' <summary>
    ''' Remaining amount, equal to intInitialtotalAmount minus the counted line amounts. Validate
    ''' and Post need it to read 0 in txtAmount.
    ''' </summary>
    Private subtotal As Decimal
    Private iglobalRowID As Integer
    Private mstrCustomerRef As String
    Private micustomerID As Integer
    Private mstrCustomerName As String
    Private mbDisplayInFC As Boolean = False
    ''' <summary>
    ''' Rows read from the chosen worksheet, with rows that are empty in every column removed. It is
    ''' set to Nothing on any read or template failure, and btnImport stops when it is Nothing.
    ''' </summary>
    Private dtResult As DataTable
    ''' <summary>
    ''' First table name the OLE DB schema reports for the workbook, with single quotes removed.
    ''' PopulateDataGrid selects from it.
    ''' </summary>
    Private strSheetName As String
    ''' <summary>
    ''' Mirrors system setting 1069. Together with bAccountSettlement it turns on the file import,
    ''' the extra settlement columns and RefreshTotalForImport.
    ''' </summary>
    Private bBulkSettlementsSysSetting As Boolean = False
    Private bAccountSettlement As Boolean = False
    ''' <summary>
    ''' True only when both flags above are set. CellClick uses it to refuse the customer search on
    ''' rows added by a file.
    ''' </summary>
    Private bBatchImportAllowed As Boolean = False

#End Region

#Region " Enumerations "

    ''' <summary>
    ''' Values are written to rows as PaymentMethodID and used to look up the method name in
    ''' cSession.PaymentMethod. They do not follow declaration order: DebitCard is 3 and CreditCard
    ''' is 4. BindData assigns only Cash, Cheque, CreditCard and BACS.
    ''' </summary>
    Private Enum PaymentMethods
        Load = 0
        Cash = 1
        Cheque = 2
        CreditCard = 4
        DebitCard = 3
        BACS = 6
        Contra = 9
    End Enum

    ''' <summary>
    ''' A structure, so assigning it (as Init does to cmbCurrency.Tag) stores a boxed copy that
    ''' later SetCurrencyDetails calls do not change.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
        Public IsBaseCurrency As Boolean
    End Structure

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Written through its setter and read back as the Customer Reference cell once the search
    ''' dialog returns OK. icustomerID and strCustomerName work the same way for the CustomerID and
    ''' CustomerName cells.
    ''' </summary>
    Public Property strCustomerRef() As String
        Get
            Return mstrCustomerRef
        End Get
        Set(ByVal value As String)
            mstrCustomerRef = value
        End Set
    End Property


    Public Property icustomerID() As Integer
        Get
            Return micustomerID
        End Get
        Set(ByVal value As Integer)
            micustomerID = value
        End Set
    End Property

    Public Property strCustomerName() As String
        Get
            Return mstrCustomerName
        End Get
        Set(ByVal value As String)
            mstrCustomerName = value
        End Set
    End Property

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Order matters here. The two settlement flags must be known before CreateGridColumnStyle and
    ''' Init, because both add columns or show the import button only when the flags are set.
    ''' SetCurrencyDetails must run before the columns because the Amount formats embed
    ''' Currency.Symbol. MakeTheGridReadOnly comes last so it acts on the final columns.
    ''' </summary>
    Private Sub frmCustomerPaymentBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Resolves setting 1069 to 1 or 0. The result is 0 when the settings table is missing,
            ' when it has no row 1069, or when that row's Value converts to False.
            Dim iReadySettlementIntSys As Integer = If(cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing, 0, (If(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1069").Length > 0,
                                                                                                                                   (If(CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1069")(0)("Value")) = True, 1, 0)), 0)))

            ' The Integer is converted to Boolean, so any nonzero value sets the flag. The flag is
            ' never cleared here and starts False.
            If iReadySettlementIntSys Then bBulkSettlementsSysSetting = True

            ' bAccountSettlement simply mirrors the answer VerifyUserRight gives for the logged-in
            ' employee.
            If frmUserRightsValidate.VerifyUserRight(141, 2, cSession.LogedInEmployeeID, False) = True Then bAccountSettlement = True Else bAccountSettlement = False

            If bBulkSettlementsSysSetting AndAlso bAccountSettlement Then bBatchImportAllowed = True
            SetCurrencyDetails()
            mCommon.GridStyling(dgvPayment)
            CreateGridColumnStyle(True)
            Init()
            MakeTheGridReadOnly()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the selected currency's rates for the payment date and fills Currency. When no
    ''' matching rate row exists, ExchangeRate is 0 and EffectiveDate is 1/1/1800. It finishes by
    ''' re-showing txtAmount with the new symbol.
    ''' </summary>
    Private Sub SetCurrencyDetails()
        Dim dsCurrecy As DataSet
        Dim dQty As Decimal
        Try
            dsCurrecy = Common.oWS.CurrencyRatelist(CInt(cmbCurrency.SelectedValue), dtpPaymentDate.Value.Date, cSession.DealerCode)
            ' The first branch needs at least one rate row. The ElseIf covers a returned set
            ' without rate rows and still takes symbol, name and the base flag from tblCurrency.
            If Not (dsCurrecy Is Nothing) AndAlso dsCurrecy.Tables.Count > 0 AndAlso dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Rows.Count > 0 Then
                Currency.ID = CType(cmbCurrency.SelectedValue, Integer)
                ' The rate table can hold several currencies, so only the row whose CurrencyID
                ' matches the combo's value is used. No match leaves the rate at 0.
                If dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Select("CurrencyID=" & Currency.ID.ToString).Length > 0 Then
                    ' A DBNull rate becomes 0, which Validatedata treats as an undefined rate for
                    ' a non-base currency.
                    Currency.ExchangeRate = IIf(IsDBNull(dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Select("CurrencyID=" & Currency.ID.ToString)(0)("Rate")) = True, 0, dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Select("CurrencyID=" & Currency.ID.ToString)(0)("Rate"))
                    Currency.EffectiveDate = IIf(IsDBNull(dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Select("CurrencyID=" & Currency.ID.ToString)(0)("EffectiveDate")) = True, "1/1/1800", dsCurrecy.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Select("CurrencyID=" & Currency.ID.ToString)(0)("EffectiveDate"))
                Else
                    Currency.ExchangeRate = 0
                    Currency.EffectiveDate = "1/1/1800"
                End If
                Currency.Symbol = dsCurrecy.Tables("tblCurrency").Rows(0)("Symbol")
                Currency.Name = dsCurrecy.Tables("tblCurrency").Rows(0)("Name")
                Currency.IsBaseCurrency = IIf(IsDBNull(dsCurrecy.Tables("tblCurrency").Rows(0)("bBaseCurrency")) = True, False, dsCurrecy.Tables("tblCurrency").Rows(0)("bBaseCurrency"))
            ElseIf Not (dsCurrecy Is Nothing) Then
                Currency.ID = CType(cmbCurrency.SelectedValue, Integer)
                Currency.ExchangeRate = 0
                Currency.EffectiveDate = "1/1/1800"
                Currency.Symbol = dsCurrecy.Tables("tblCurrency").Rows(0)("Symbol")
                Currency.Name = dsCurrecy.Tables("tblCurrency").Rows(0)("Name")
                Currency.IsBaseCurrency = IIf(IsDBNull(dsCurrecy.Tables("tblCurrency").Rows(0)("bBaseCurrency")) = True, False, dsCurrecy.Tables("tblCurrency").Rows(0)("bBaseCurrency"))
            End If
            ' Keeps the typed total across a currency change. "12.5" becomes "12.50", while text
            ' that is not numeric becomes "0.00".
            dQty = CDec(IIf(IsNumeric(txtAmount.Text) = True, txtAmount.Text, 0.0))
            txtAmount.Symbol = Currency.Symbol & " "
            txtAmount.Text = Format(dQty, "#0.00")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears and recreates every column on each call, so per-cell settings such as ReadOnly are
    ''' lost and MakeTheGridReadOnly must run again afterwards. Cells are later looked up by the
    ''' second-argument names, which match the table columns made in CreateDynamicDataSet. The
    ''' search button must stay at index 2, since CellClick and CellFormatting test that index.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True)
        Try
            dgvPayment.AllowUserToAddRows = False
            dgvPayment.AllowUserToDeleteRows = True
            dgvPayment.AutoGenerateColumns = False
            dgvPayment.MultiSelect = False
            dgvPayment.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvPayment.AllowUserToResizeColumns = True
            dgvPayment.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvPayment.ScrollBars = ScrollBars.Both
            With dgvPayment.Columns
                .Clear()
                ' Customer Reference and Customer Name must stay at indexes 0 and 1. CellEndEdit
                ' opens the customer search only for those two indexes.
                .Add(mCommon.AddDataGridViewColumn("Customer Reference", "CustomerReference", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Customer Name", "CustomerName", 270, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                Dim btnCustomerName As New DataGridViewDisableButtonColumn()
                btnCustomerName.Width = 25
                btnCustomerName.ToolTipText = "Search Customer"
                btnCustomerName.HeaderText = ""
                btnCustomerName.ReadOnly = False
                btnCustomerName.FlatStyle = FlatStyle.Standard
                btnCustomerName.Name = "btnSearch"
                btnCustomerName.Text = "..."
                btnCustomerName.UseColumnTextForButtonValue = True
                .Add(btnCustomerName)
                .Add(mCommon.AddDataGridViewColumn("Comment", "Comment", 140, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Amount", "Amount", 100, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, Currency.Symbol & "##0.#0"))

                ' These blocks choose columns by combo index, while BindData maps the method by
                ' item text, so the combo's item order must agree with these column sets. Index 1
                ' adds the cheque number, which BindData posts as ExternalReference.
                If cmbPaymentMethod.SelectedIndex = 1 Then
                    .Add(mCommon.AddDataGridViewColumn("Cheuqe Number", "CheuqeNo", 100, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn))
                End If

                ' Index 2 adds the seven card columns, copied into tblPaymentCard by BindData. The
                ' Card Type combo needs dsCardType loaded, or the exception is caught and shown.
                If cmbPaymentMethod.SelectedIndex = 2 Then
                    .Add(mCommon.AddDataGridViewColumn("Card Number", "CardNo", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Card Name", "HoldersName", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Expiry Date", "ExpiryDate", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Calender, "MM/yy", Nothing, Nothing, "MM/yy", "", DataGridViewColumnSortMode.Automatic, 1, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Security Code", "SecurityCode", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Issue Date", "StartDate", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Calender, "MM/yy", Nothing, Nothing, "MM/yy", "", DataGridViewColumnSortMode.Automatic, 1, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Issue Number", "IssueNumber", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Card Type", "CardTypeID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsCardType.Tables(0).DefaultView, "Name", "CardTypeID", DataGridViewColumnSortMode.Automatic, 1, Nothing))
                End If
                ' Index 3 adds account and BBM number columns. BindData does not copy those two
                ' fields into the payment rows.
                If cmbPaymentMethod.SelectedIndex = 3 Then
                    .Add(mCommon.AddDataGridViewColumn("Account Number", "AccountNumber", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("BBM Number", "BBMNumber", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                End If

                ' Zero-width hidden column. It still has to exist, because the search result is
                ' written to Cells("CustomerID") and validation counts lines whose CustomerID is
                ' 0.
                .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 0, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))

                ' Settlement columns, added only when both flags are set, matching the extra table
                ' columns in CreateDynamicDataSet.
                If bAccountSettlement And bBulkSettlementsSysSetting Then
                    .Add(mCommon.AddDataGridViewColumn("File Amount", "FileAmount", 100, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, Currency.Symbol & "##0.#0"))
                    .Add(mCommon.AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Total Invoice Amount", "TotalInvoiceAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Currency.Symbol & "##0.#0"))
                    .Add(mCommon.AddDataGridViewColumn("Outstanding Invoice Amount", "OutstandingInvoiceAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Currency.Symbol & "##0.#0"))
                    ' The zero-width flag columns are needed as cells, because
                    ' MakeTheGridReadOnly, CellClick and UserDeletingRow read bAddedByFile from
                    ' the grid rather than from the table.
                    .Add(mCommon.AddDataGridViewColumn("bAddedByFile", "bAddedByFile", 0, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    .Add(mCommon.AddDataGridViewColumn("bReadyToImport", "bReadyToImport", 0, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    .Add(mCommon.AddDataGridViewColumn("Error", "Error", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("InvoiceID", "InvoiceID", 0, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                    .Add(mCommon.AddDataGridViewColumn("InvoiceTypeID", "InvoiceTypeID", 0, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                End If
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the currency and card type lists, then selects index 0 on both combos. When the index
    ''' actually changes, this raises their SelectedIndexChanged handlers, which rebuild the columns
    ''' and the grid's table. The import button is shown only in settlement mode.
    ''' </summary>
    Private Sub Init()
        Try
            ListCurrency()
            LoadCardType(False)
            cmbPaymentMethod.SelectedIndex = 0
            cmbCurrency.SelectedIndex = 0
            BindPaymentData()
            ' Stores a boxed copy of the Currency structure as it stands at this moment.
            cmbCurrency.Tag = Currency
            optSLedger.Checked = True
            If bAccountSettlement And bBulkSettlementsSysSetting Then
                btnImport.Visible = True
            Else
                btnImport.Visible = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at the first failing check, showing a message only when asked to. The base
    ''' currency needs no rate. Each current line that is not blank needs a Customer Reference and a
    ''' numeric Amount. After an exception the function returns False, its default, because the
    ''' Catch has no Return.
    ''' </summary>
    Private Function Validatedata(Optional ByVal bDisplayValidationMsg As Boolean = True) As Boolean
        Try
            If Not Currency.IsBaseCurrency Then
                If Currency.ExchangeRate <= 0 Then
                    If bDisplayValidationMsg Then
                        MessageBox.Show("Please define the exchange rate.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return False
                End If
            End If
            If Not (mdspaymentsDynamic Is Nothing) Then
                For Each dr As DataRow In mdspaymentsDynamic.Tables(0).Select()
                    If Not dr.RowState = DataRowState.Deleted AndAlso Not IsBlankLine(dr) Then
                        If dr("CustomerReference").ToString.Trim = "" Then
                            If bDisplayValidationMsg Then
                                MessageBox.Show("Please enter Customer Reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            Return False
                        End If
                        If dr("CustomerReference").ToString.Trim = "" AndAlso dr("Amount").ToString.Trim() = "" Then
                            If bDisplayValidationMsg Then
                                MessageBox.Show("Please enter Amount.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            Return False
                        End If
                        ' A DBNull Amount is not numeric, so a line with a reference but no amount
                        ' stops here.
                        If Not IsNumeric(dr("Amount")) Then
                            If bDisplayValidationMsg Then
                                MessageBox.Show("Please enter numeric value for Amount.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            Return False
                        End If
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Always loads the card types for the retail channel in the logged-in country, replacing
    ''' dsCardType.
    ''' </summary>
    Private Sub LoadCardType(ByVal isDebitCard As Boolean)
        Try
            miSaleChannelID = mCommon.SaleOrderChannel.Retail
            dsCardType = Common.oWS.ChannelCountryCardTypeList(cSession.LogedInCountryID, miSaleChannelID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads mdspayments from PaymentList, using the payment for miPaymentID when it is positive
    ''' and -1 otherwise. BindData uses its first table as the template it appends payment rows to.
    ''' </summary>
    Private Function BindPaymentData()
        Try
            mdspayments = Nothing
            If mdspayments Is Nothing Then
                If miPaymentID > 0 Then
                    mdspayments = Common.oWS.PaymentList(miPaymentID, cSession.DealerCode)
                Else
                    mdspayments = Common.oWS.PaymentList(-1, cSession.DealerCode)
                End If
            Else
                If mdspayments.Tables(0) Is Nothing Then
                    If miPaymentID > 0 Then
                        mdspayments = Common.oWS.PaymentList(miPaymentID, cSession.DealerCode)
                    Else
                        mdspayments = Common.oWS.PaymentList(-1, cSession.DealerCode)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Turns each changed line of the grid's table into a new tblPayment row in dsPayments. Card
    ''' payments also get a tblPaymentCard row, and ready-to-import lines in settlement mode get a
    ''' tblPaymentAllocation row. Each line is mirrored into mdspayments. The finished set goes to
    ''' mdsPaymentAll for Post to submit.
    ''' </summary>
    Private Sub BindData()

        Try
            Dim iPaymentID As Integer = -1
            Dim Qty As Decimal = 0
            Dim iPayamentMethod As Integer = 0
            Dim dsResult As New DataSet
            Dim bFromSavedRecords = False
            Dim dsPaymentlist As DataSet
            Dim dsPayments As DataSet = Nothing
            Dim drPayment As DataRow
            Dim drPaymentCard As DataRow = Nothing

            ' Under Option Compare Text these comparisons ignore case. An item matching none of
            ' the four texts leaves the method ID at 0.
            If cmbPaymentMethod.SelectedItem.ToString() = "Cash" Then
                iPayamentMethod = PaymentMethods.Cash
            ElseIf cmbPaymentMethod.SelectedItem.ToString() = "Cheque" Then
                iPayamentMethod = PaymentMethods.Cheque
            ElseIf cmbPaymentMethod.SelectedItem.ToString() = "Card" Then
                iPayamentMethod = PaymentMethods.CreditCard
            ElseIf cmbPaymentMethod.SelectedItem.ToString() = "BACS" Then
                iPayamentMethod = PaymentMethods.BACS
            End If

            dsResult = mdspaymentsDynamic.GetChanges()
            Dim bReadyToImportFromSaved As Boolean = False

            ' When any line is ready to import, the allocation template's first table is copied
            ' into dsPayments first. It is copied because a DataTable can belong to only one
            ' DataSet. The code later looks this table up as tblPaymentAllocation.
            If bAccountSettlement And bBulkSettlementsSysSetting Then
                If dsResult.Tables(0).Select("bReadyToImport = True").Length > 0 Then
                    bReadyToImportFromSaved = True
                    dsPaymentlist = Common.oWS.PaymentAllocationList(-1, 0, 0, cSession.DealerCode)
                    If dsPayments Is Nothing Then dsPayments = New DataSet
                    Dim dtPaymebtAllocationParent As New DataTable
                    dtPaymebtAllocationParent = dsPaymentlist.Tables(0).Copy
                    dsPayments.Tables.Add(dtPaymebtAllocationParent)
                End If
            End If

            ' Iterates the GetChanges copy, so only added or modified lines are posted. Lines
            ' whose changes were accepted earlier are left out.
            For Each dr As DataRow In dsResult.Tables(0).Rows


                mstrPaymentReference = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 11)
                mdrPayment = mdspayments.Tables(0).NewRow
                mdspayments.Tables(0).Rows.Add(mdrPayment)
                ' dsPayments gets tblPayment and tblPaymentCard by merging the PaymentList(-1)
                ' template. The ElseIf handles the settlement path, where the set already exists
                ' holding only the allocation table.
                If dsPayments Is Nothing Then
                    dsPayments = New DataSet
                    dsPayments.Merge(Common.oWS.PaymentList(iPaymentID, cSession.DealerCode))
                ElseIf Not dsPayments Is Nothing AndAlso dsPayments.Tables("tblPayment") Is Nothing Then
                    dsPayments.Merge(Common.oWS.PaymentList(iPaymentID, cSession.DealerCode))
                End If

                If Not dsPayments.Tables("tblPayment") Is Nothing Then
                    drPayment = dsPayments.Tables("tblPayment").NewRow
                    dsPayments.Tables("tblPayment").Rows.Add(drPayment)
                    If cmbPaymentMethod.SelectedItem = "Card" Then
                        drPaymentCard = dsPayments.Tables("tblPaymentCard").NewRow
                        dsPayments.Tables("tblPaymentCard").Rows.Add(drPaymentCard)
                    End If

                    mdrPayment("PaymentMethodID") = iPayamentMethod
                    drPayment("PaymentMethodID") = iPayamentMethod

                    Dim drCashType() As DataRow
                    drCashType = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & iPayamentMethod)
                    If drCashType.Length > 0 Then
                        mdrPayment("PaymentMethod") = drCashType(0)("Name")
                        drPayment("PaymentMethod") = drCashType(0)("Name")
                    End If

                    ' Ledger type: the optSLedger option gives 1. Otherwise a ready-to-import line
                    ' in settlement mode still gets 1 and every other line gets 2.
                    If optSLedger.Checked Then
                        mdrPayment("PaymentLedgerTypeID") = 1
                        drPayment("PaymentLedgerTypeID") = 1
                    Else
                        ' A DBNull flag becomes 0, and 0 = True is False, so a line without the
                        ' flag falls to ledger 2.
                        If bBulkSettlementsSysSetting AndAlso bAccountSettlement AndAlso (IIf(IsDBNull(dr("bReadyToImport")), 0, dr("bReadyToImport")) = True) Then
                            mdrPayment("PaymentLedgerTypeID") = 1
                            drPayment("PaymentLedgerTypeID") = 1
                        Else
                            mdrPayment("PaymentLedgerTypeID") = 2
                            drPayment("PaymentLedgerTypeID") = 2
                        End If
                    End If

                    mdrPayment("PaymentTypeID") = 1
                    drPayment("PaymentTypeID") = 1

                    ' mdrPayment takes its currency from the session. drPayment's fields are
                    ' written twice, and the second block adds Comment and sets CurrencyID and
                    ' CurrencySymbol from the selected Currency.
                    mdrPayment("Reference") = mstrPaymentReference
                    mdrPayment("BatchReference") = txtRefence.Text.ToString()
                    mdrPayment("SiteID") = cSession.LogedInSiteID
                    mdrPayment("WorkstationID") = cSession.LogedInWorkstationID
                    mdrPayment("ShiftID") = cSession.ShiftID(False)
                    mdrPayment("PaymentDate") = dtpPaymentDate.Value
                    mdrPayment("EmployeeID") = cSession.LogedInEmployeeID
                    mdrPayment("CurrencyID") = cSession.CurrencyID
                    mdrPayment("CurrencySymbol") = cSession.CurrencySymbol
                    mdrPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID


                    drPayment("Reference") = mstrPaymentReference
                    drPayment("BatchReference") = txtRefence.Text.ToString()
                    drPayment("SiteID") = cSession.LogedInSiteID
                    drPayment("WorkstationID") = cSession.LogedInWorkstationID
                    drPayment("ShiftID") = cSession.ShiftID(False)
                    drPayment("PaymentDate") = dtpPaymentDate.Value
                    drPayment("EmployeeID") = cSession.LogedInEmployeeID
                    drPayment("CurrencySymbol") = cSession.CurrencySymbol
                    drPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID


                    drPayment("Reference") = mstrPaymentReference
                    drPayment("BatchReference") = txtRefence.Text
                    drPayment("SiteID") = cSession.LogedInSiteID
                    drPayment("WorkstationID") = cSession.LogedInWorkstationID
                    drPayment("ShiftID") = cSession.ShiftID(False)
                    drPayment("PaymentDate") = dtpPaymentDate.Value
                    drPayment("EmployeeID") = cSession.LogedInEmployeeID
                    drPayment("Comment") = IIf(IsDBNull(dr("Comment")), "", dr("Comment"))

                    drPayment("CurrencyID") = Currency.ID
                    drPayment("CurrencySymbol") = Currency.Symbol
                    drPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID


                    mdrPayment("CustomerID") = IIf(IsDBNull(dr("CustomerID")), 0, dr("CustomerID"))
                    drPayment("CustomerID") = IIf(IsDBNull(dr("CustomerID")), 0, dr("CustomerID"))

                    ' A non-base amount is divided by the rate. Example: 100 at rate 1.25 is
                    ' stored as 80. Post runs Validatedata before BindData, and that rejects a
                    ' non-base rate of 0 or less.
                    If Currency.IsBaseCurrency = False Then
                        mdrPayment("Amount") = IIf(IsDBNull(dr("Amount")) = True, 0.0, dr("Amount")) / Currency.ExchangeRate
                        drPayment("Amount") = IIf(IsDBNull(dr("Amount")) = True, 0.0, dr("Amount")) / Currency.ExchangeRate
                        drPayment("ExchangeRate") = Currency.ExchangeRate
                    Else
                        mdrPayment("Amount") = IIf(IsDBNull(dr("Amount")) = True, 0.0, dr("Amount"))
                        drPayment("Amount") = IIf(IsDBNull(dr("Amount")) = True, 0.0, dr("Amount"))
                    End If

                    ' TotalAmountAllocated is the smaller of the line's unconverted Amount and the
                    ' invoice's outstanding amount. Example: 150 against 120 outstanding allocates
                    ' 120, while 90 against 120 allocates 90.
                    If bBulkSettlementsSysSetting AndAlso bAccountSettlement Then
                        If (IIf(IsDBNull(dr("bReadyToImport")), 0, dr("bReadyToImport")) = True) Then
                            If IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount")) > IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount")) Then
                                mdrPayment("TotalAmountAllocated") = IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount"))
                                drPayment("TotalAmountAllocated") = IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount"))
                            Else
                                mdrPayment("TotalAmountAllocated") = IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount"))
                                drPayment("TotalAmountAllocated") = IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount"))
                            End If
                        End If
                    End If

                    ' A negative stored amount paid by cash, cheque, card or BACS is flagged as a
                    ' refund. Example: a line of -20 gets IsRefund 1.
                    If IIf(IsDBNull(mdrPayment("Amount")) = True, 0, mdrPayment("Amount")) < 0 AndAlso (iPayamentMethod = PaymentMethods.Cash Or iPayamentMethod = PaymentMethods.Cheque Or iPayamentMethod = PaymentMethods.CreditCard Or iPayamentMethod = PaymentMethods.BACS) Then
                        mdrPayment("IsRefund") = 1
                        drPayment("IsRefund") = 1
                    Else
                        mdrPayment("IsRefund") = 0
                        drPayment("IsRefund") = 0
                    End If

                    If cmbPaymentMethod.SelectedItem = "Cash" Then
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""

                        If bFromSavedRecords = False Then
                            ' Temporary IDs are minus the row count of tblPayment just after the
                            ' new row was added. With an empty template the lines get -1, -2, -3,
                            ' and the allocation row links to the payment through this value.
                            mdrPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                            drPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                        End If

                    ElseIf cmbPaymentMethod.SelectedItem = "Cheque" Then
                        ' The cheque number is posted as the payment's ExternalReference, or an
                        ' empty string when the cell is DBNull.
                        mdrPayment("ExternalReference") = IIf(IsDBNull(dr("CheuqeNo")) = True, "", dr("CheuqeNo"))
                        drPayment("ExternalReference") = IIf(IsDBNull(dr("CheuqeNo")) = True, "", dr("CheuqeNo"))

                        If bFromSavedRecords = False Then
                            mdrPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                            drPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                        End If
                    ElseIf cmbPaymentMethod.SelectedItem = "BACS" Then
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""
                        If bFromSavedRecords = False Then
                            mdrPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                            drPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                        End If

                    ElseIf cmbPaymentMethod.SelectedItem = "Card" Then
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""

                        If bFromSavedRecords = False Then
                            ' The card row shares the payment's negative ID, which is what ties
                            ' the two rows together within the set.
                            drPaymentCard("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                            mdrPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                            drPayment("PaymentID") = (dsPayments.Tables("tblPayment").Rows.Count) * -1
                        End If

                        drPaymentCard("CardTypeID") = IIf(IsDBNull(dr("CardTypeID")), 0, dr("CardTypeID"))
                        drPaymentCard("CardNumber") = IIf(IsDBNull(dr("CardNo")), 0, dr("CardNo"))
                        ' When system setting 106 is true, the stored card number is replaced by
                        ' mCommon.Encrypt's output for the same text.
                        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then
                            drPaymentCard("CardNumber") = mCommon.Encrypt(CStr(IIf(IsDBNull(dr("CardNo")), 0, dr("CardNo"))), "YOUR_PASSPHRASE", "YOUR_SALT_VALUE", "MD5", 2, "INITVECTOR_16CHR", 256)
                        End If
                        drPaymentCard("StartDate") = dr("StartDate")
                        drPaymentCard("ExpiryDate") = dr("ExpiryDate")
                        drPaymentCard("HoldersName") = IIf(IsDBNull(dr("HoldersName")), "", dr("HoldersName"))
                        drPaymentCard("IssueNumber") = IIf(IsDBNull(dr("IssueNumber")), 0, dr("IssueNumber"))
                        drPaymentCard("AuthCode") = ""
                        drPaymentCard("PaymentTransactionID") = 0
                        drPaymentCard("SecurityKey") = ""
                        drPaymentCard("CalritroUniqueKey") = ""
                        drPaymentCard("SecurityCode") = IIf(IsDBNull(dr("SecurityCode")), "", dr("SecurityCode"))
                        drPaymentCard("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    End If
                    ' One allocation row per ready line moves the same smaller-of amount as
                    ' TotalAmountAllocated from the new payment to the line's invoice.
                    ' InvoiceTypeID is added to the allocation table first when its template lacks
                    ' that column.
                    If bBulkSettlementsSysSetting AndAlso bAccountSettlement AndAlso (IIf(IsDBNull(dr("bReadyToImport")), 0, dr("bReadyToImport")) = True) Then
                        If dsPayments.Tables("tblPaymentAllocation").Columns("InvoiceTypeID") Is Nothing Then dsPayments.Tables("tblPaymentAllocation").Columns.Add(New DataColumn("InvoiceTypeID", GetType(Integer)))
                        Dim drResult1 As DataRow
                        drResult1 = dsPayments.Tables("tblPaymentAllocation").NewRow
                        drResult1("PaymentAllocationDate") = DateTime.Now
                        drResult1("SiteID") = cSession.LogedInSiteID
                        drResult1("EmployeeID") = cSession.LogedInEmployeeID
                        drResult1("AllocatedFromPaymentID") = drPayment("PaymentID")
                        If IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount")) > IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount")) Then
                            drResult1("AmountAllocatedFrom") = IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount"))
                            drResult1("AmountAllocatedTo") = IIf(IsDBNull(dr("OutstandingInvoiceAmount")), 0.0, dr("OutstandingInvoiceAmount"))
                        Else
                            drResult1("AmountAllocatedFrom") = IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount"))
                            drResult1("AmountAllocatedTo") = IIf(IsDBNull(dr("Amount")), 0.0, dr("Amount"))
                        End If
                        drResult1("AllocatedToInvoiceID") = IIf(IsDBNull(dr("InvoiceID")), 0.0, dr("InvoiceID"))
                        drResult1("CustomerID") = IIf(IsDBNull(dr("CustomerID")), 0.0, dr("CustomerID"))
                        drResult1("InvoiceTypeID") = IIf(IsDBNull(dr("InvoiceTypeID")), 0.0, dr("InvoiceTypeID"))
                        dsPayments.Tables("tblPaymentAllocation").Rows.Add(drResult1)
                    End If
                End If
                dsPayments.GetChanges()
            Next

            ' mdsPaymentAll refers to the same DataSet as dsPayments. It is not a copy.
            mdsPaymentAll = New DataSet
            mdsPaymentAll = dsPayments

        Catch ex As Exception
            ' On failure the empty set makes Post skip submission, and Edit is re-enabled so the
            ' lines can be corrected.
            mdsPaymentAll = New DataSet
            btnEdit.Enabled = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid's working table. It always has the columns of every payment method, plus the
    ''' settlement columns when both flags are set, and it is bound through its default view. Column
    ''' names must match the names used by CreateGridColumnStyle, BindData and the validation
    ''' service. Rows typed in start as Added, which is why GetChanges returns them.
    ''' </summary>
    Private Sub CreateDynamicDataSet()
        Dim dt As DataTable
        Try
            mdspaymentsDynamic = New DataSet()
            dt = New DataTable
            dt.Columns.Add(New DataColumn("CustomerName", GetType(String)))
            dt.Columns.Add(New DataColumn("CustomerReference", GetType(String)))
            dt.Columns.Add(New DataColumn("CustomerID", GetType(Integer)))
            dt.Columns.Add(New DataColumn("Amount", GetType(Decimal)))
            dt.Columns.Add(New DataColumn("CheuqeNo", GetType(String)))
            dt.Columns.Add(New DataColumn("CardNo", GetType(String)))
            dt.Columns.Add(New DataColumn("HoldersName", GetType(String)))
            dt.Columns.Add(New DataColumn("ExpiryDate", GetType(DateTime)))
            dt.Columns.Add(New DataColumn("SecurityCode", GetType(Integer)))
            dt.Columns.Add(New DataColumn("StartDate", GetType(DateTime)))
            dt.Columns.Add(New DataColumn("IssueNumber", GetType(String)))
            dt.Columns.Add(New DataColumn("CardTypeID", GetType(Integer)))
            dt.Columns.Add(New DataColumn("AccountNumber", GetType(String)))
            dt.Columns.Add(New DataColumn("BBMNumber", GetType(String)))
            dt.Columns.Add(New DataColumn("Comment", GetType(String)))
            dt.Columns.Add(New DataColumn("CurrencyID", GetType(Integer)))

            ' These columns must exist whenever both flags are set. RefreshTotalForImport and
            ' Validate filter on bReadyToImport and bAddedByFile, and Select throws on a missing
            ' column.
            If bAccountSettlement And bBulkSettlementsSysSetting Then
                dt.Columns.Add(New DataColumn("InvoiceReference", GetType(String)))
                dt.Columns.Add(New DataColumn("TotalInvoiceAmount", GetType(Decimal)))
                dt.Columns.Add(New DataColumn("OutstandingInvoiceAmount", GetType(Decimal)))
                dt.Columns.Add(New DataColumn("bAddedByFile", GetType(Boolean)))
                dt.Columns.Add(New DataColumn("bReadyToImport", GetType(Boolean)))
                dt.Columns.Add(New DataColumn("Error", GetType(String)))
                dt.Columns.Add(New DataColumn("InvoiceID", GetType(Integer)))
                dt.Columns.Add(New DataColumn("InvoiceTypeID", GetType(Integer)))
                dt.Columns.Add(New DataColumn("FileAmount", GetType(Decimal)))
            End If
            dt.TableName = "tblPayment"
            mdspaymentsDynamic.Tables.Add(dt)

            If Not mdspaymentsDynamic.Tables(0) Is Nothing Then mdvPayment = mdspaymentsDynamic.Tables(0).DefaultView
            With mdvPayment
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With

            dgvPayment.DataSource = mdvPayment

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the payment for mdrPayment's PaymentID, or -1 when mdrPayment is Nothing. It then uses
    ''' that payment's first tblPayment row, or a new one, and copies the method, ledger, reference,
    ''' site and date fields into it and into mdrPayment.
    ''' </summary>
    Private Sub AcceptPayment()
        Dim MasterPaymentId As Integer = -1
        Dim dTotalAmount As Decimal = 0
        Dim trPayment As DataRow
        Dim trPaymentCard As DataRow
        Dim dsPaymentlist As DataSet
        Dim drCashType() As DataRow
        Try
            If (mdrPayment Is Nothing) Then
                mdrPayment = mdspayments.Tables(0).NewRow
                mdspayments.Tables(0).Rows.Add(mdrPayment)
            Else
                MasterPaymentId = CInt(mdrPayment("PaymentID"))
            End If

            dsPaymentlist = Common.oWS.PaymentList(MasterPaymentId, cSession.DealerCode)

            If Not (dsPaymentlist.Tables("tblPayment") Is Nothing) Then
                If dsPaymentlist.Tables("tblPayment").Rows.Count > 0 Then
                    trPayment = dsPaymentlist.Tables("tblPayment").Rows(0)
                Else
                    trPayment = dsPaymentlist.Tables("tblPayment").NewRow
                    dsPaymentlist.Tables("tblPayment").Rows.Add(trPayment)
                End If

                If cmbPaymentMethod.SelectedItem = 3 Then
                    If CType(dsPaymentlist.Tables("tblPaymentCard").Rows.Count, Integer) > 0 Then
                        trPaymentCard = dsPaymentlist.Tables("tblPaymentCard").Rows(0)
                    Else
                        trPaymentCard = dsPaymentlist.Tables("tblPaymentCard").NewRow
                        dsPaymentlist.Tables("tblPaymentCard").Rows.Add(trPaymentCard)
                    End If
                End If

                mdrPayment("PaymentMethodID") = cmbPaymentMethod.SelectedItem
                trPayment("PaymentMethodID") = cmbPaymentMethod.SelectedItem

                drCashType = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & cmbPaymentMethod.SelectedItem)
                If drCashType.Length > 0 Then
                    mdrPayment("PaymentMethod") = drCashType(0)("Name")
                    trPayment("PaymentMethod") = drCashType(0)("Name")
                End If
                If optSLedger.Checked Then
                    mdrPayment("PaymentLedgerTypeID") = 1
                    trPayment("PaymentLedgerTypeID") = 1
                Else
                    mdrPayment("PaymentLedgerTypeID") = 2
                    trPayment("PaymentLedgerTypeID") = 2
                End If
                mdrPayment("Reference") = txtRefence.Text
                mdrPayment("SiteID") = cSession.LogedInSiteID
                mdrPayment("WorkstationID") = cSession.LogedInWorkstationID
                mdrPayment("ShiftID") = cSession.ShiftID(False)
                mdrPayment("PaymentDate") = dtpPaymentDate.Value

                mdrPayment("EmployeeID") = cSession.LogedInEmployeeID
                mdrPayment("IsRefund") = 0
                trPayment("IsRefund") = 0
                mdrPayment("PaymentTypeID") = 1
                trPayment("PaymentTypeID") = 1

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the remainder for batches without settlement import. The first call captures the
    ''' typed total and disables the total box and the currency combo. Each later call subtracts
    ''' every current line that is not blank from that total. Example: total 500 with lines of 200
    ''' and 150 shows 150.00.
    ''' </summary>
    Private Sub RefreshTotal()
        Dim dsDynamic As DataSet
        Try
            ' The blank line kept for the next counts only once the batch's total is taken (its last line deleted: all of it is left).
            If Not mdspaymentsDynamic Is Nothing AndAlso mdspaymentsDynamic.Tables.Count > 0 AndAlso mdspaymentsDynamic.Tables(0).Select().Any(Function(dr) Not (IsBlankLine(dr) AndAlso txtAmount.Enabled)) Then
                cmbCurrency.Enabled = False
                If txtAmount.Enabled = True Then
                    If txtAmount.Text = "" Then
                        intInitialtotalAmount = 0.0D
                    Else
                        intInitialtotalAmount = Convert.ToDecimal(txtAmount.Text)
                    End If
                    txtAmount.Enabled = False
                End If
                subtotal = intInitialtotalAmount
                dsDynamic = New DataSet
                If mdspaymentsDynamic.Tables(0).Rows.Count > 0 Then
                    ' Runs the checks silently. A line with a missing reference or a non-numeric
                    ' amount leaves the shown remainder unchanged until it is corrected.
                    If Not Validatedata(False) Then Exit Sub
                    dsDynamic = mdspaymentsDynamic
                    If Not dsDynamic Is Nothing Then
                        For Each dr As DataRow In dsDynamic.Tables(0).Select()
                            If Not dr.RowState = DataRowState.Deleted AndAlso Not IsBlankLine(dr) Then
                                subtotal -= dr("Amount")
                            End If
                            ' Written after every row, so the text ends holding the full
                            ' remainder.
                            txtAmount.Text = Format(subtotal, "#0.00")
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the currency combo to the first returned table and preselects the base currency, or
    ''' the first row when none is flagged. If the service returns Nothing the combo is left as it
    ''' was.
    ''' </summary>
    Private Sub ListCurrency()
        Dim oDSCurrency As New DataSet
        Try
            oDSCurrency = Common.oWS.CurrencyList(cSession.DealerCode)
            If oDSCurrency Is Nothing Then
                Exit Sub
            End If
            If oDSCurrency.Tables("tblCurrency").Select("bBaseCurrency=True").Length > 0 Then
                miBaseCurrency = CInt(oDSCurrency.Tables("tblCurrency").Select("bBaseCurrency=True")(0)("CurrencyID"))
            Else
                miBaseCurrency = 0
            End If
            With cmbCurrency
                .DisplayMember = "Name"
                .ValueMember = "CurrencyID"
                .DataSource = oDSCurrency.Tables(0)
                If miBaseCurrency = 0 Then
                    .SelectedIndex = 0
                Else
                    .SelectedValue = miBaseCurrency
                End If
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region " Form Control Events "
    ''' <summary>
    ''' A full reset. Changing the method rebuilds the columns and an empty table, so any entered
    ''' lines are discarded. The total returns to an editable 0.00. The import button stays visible
    ''' only for the first method in settlement mode.
    ''' </summary>
    Private Sub cmbPaymentMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.SelectedIndexChanged
        Try
            bshowCustomerFeilds = False
            CreateGridColumnStyle(True)
            miPaymentID = 0
            CreateDynamicDataSet()
            btnValidate.Enabled = True
            btnPost.Enabled = False
            btnEdit.Enabled = False
            txtAmount.Text = Format(0, "#0.00")
            txtAmount.Enabled = True
            If cmbPaymentMethod.SelectedIndex = 0 Then
                If bAccountSettlement And bBulkSettlementsSysSetting Then
                    btnImport.Visible = True
                End If
            Else
                btnImport.Visible = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Post checks the batch reference, re-runs Validatedata, and requires the remainder to be
    ''' exactly 0. It then validates the changes with the service again and sends the form back to
    ''' editing if any line still lacks a customer. Otherwise it locks the grid, builds the payments
    ''' with BindData, submits them, and resets the form for the next batch.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim dsResult As DataSet
        Try
            dsResult = New DataSet
            If txtRefence.Text.Trim = "" Then
                MessageBox.Show("Please enter Batch Reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtRefence.Focus()
                Exit Sub
            End If

            If Not Validatedata(True) Then Exit Sub

            ' Val reads the leading number of the "#0.00" text. Example: lines of 300 and 200
            ' against a total of 500 leave "0.00", which passes, while "12.50" stops the post.
            If IIf(txtAmount.Text.Trim = "", 0, Val(txtAmount.Text)) <> 0 Then
                MessageBox.Show("Total Batch Amount should match with payment details.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim processedPayentCount As Integer = 0
            Dim FreshStart As Boolean = True
            Dim dsResultChanges As DataSet = mdspaymentsDynamic.GetChanges
            ' The grid's table is replaced by the service's result, and lines it returns with
            ' CustomerID 0 count as unresolved.
            mdspaymentsDynamic = Common.oWS.ReceiveMakeBatchPaymentsValidate(dsResultChanges, cSession.DealerCode)

            If Not (mdspaymentsDynamic Is Nothing) Then
                For Each dr As DataRow In mdspaymentsDynamic.Tables(0).Rows
                    If dr("CustomerID") = 0 Then
                        processedPayentCount += 1
                    End If
                Next
            End If
            If processedPayentCount > 0 Then
                With mdvPayment
                    .AllowNew = True
                    .AllowDelete = True
                    .AllowEdit = True
                End With
                btnValidate.Enabled = True
                btnEdit.Enabled = True
                btnPost.Enabled = False
                MessageBox.Show("Please validate payment details.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The view is locked before BindData, so the lines cannot change while the payments
            ' are built and submitted.
            With mdvPayment
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With
            btnValidate.Enabled = False
            btnEdit.Enabled = False
            btnPost.Enabled = False
            BindData()
            ' GetChanges returns Nothing when BindData produced nothing, for example after its
            ' Catch emptied the set. In that case nothing is submitted and no success message is
            ' shown.
            If Not mdsPaymentAll.GetChanges Is Nothing Then
                Common.oWS.ReceiveMakePayments(mdsPaymentAll, dsResult, cSession.LogedInSiteID, cSession.LogedInEmployeeID, 0, cSession.ShiftID(False), cSession.LogedInWorkstationID, mFromDate, mToDate, False, False, False, Now, cSession.DealerCode)
                ' After submission the form returns to the state it has after Cancel, keeping the
                ' payment method and currency.
                mdvPayment = Nothing
                mdspaymentsDynamic = Nothing
                bshowCustomerFeilds = False
                CreateDynamicDataSet()
                bshowCustomerFeilds = False
                dgvPayment.DataSource = mdvPayment
                txtRefence.Text = ""
                cmbCurrency.Enabled = True
                btnValidate.Enabled = True
                btnPost.Enabled = False
                btnEdit.Enabled = False
                txtAmount.Enabled = True
                txtAmount.Text = Format(0, "#0.00")
                MessageBox.Show("Payment details successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the search button column reacts, because the outer test needs index 2. Rows added by a
    ''' file are excluded when import is allowed. The dialog always opens with empty search text,
    ''' and on OK the row takes the customer chosen. In settlement mode a manual row that now has a
    ''' customer is recounted, since RefreshTotalForImport counts manual lines only once CustomerID
    ''' is above 0.
    ''' </summary>
    Private Sub dgvPayment_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPayment.CellClick
        Dim sRowValue As String
        Dim dt As New DataSet
        Dim dsPayment As New DataSet
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
                If Not (bBatchImportAllowed AndAlso CBool(IIf(IsDBNull(dgvPayment.Rows(e.RowIndex).Cells("bAddedByFile").Value) = True, False, dgvPayment.Rows(e.RowIndex).Cells("bAddedByFile").Value))) Then

                    Dim frmCustos As New frmCustomerSearchAll


                    sRowValue = ""
                    Select Case e.ColumnIndex
                        Case 0
                            sRowValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value.ToString.Trim
                        Case 1
                            sRowValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value.ToString.Trim
                    End Select
                    If sRowValue = "" Then
                        If dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value.ToString.Trim <> "" Then
                            sRowValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value.ToString.Trim
                        ElseIf dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value.ToString.Trim <> "" Then
                            sRowValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value.ToString.Trim
                        End If
                    End If
                    If (e.ColumnIndex = 2) Then
                        sRowValue = ""
                    End If
                    frmCustos.strCustomerRef = sRowValue
                    frmCustos.StartPosition = FormStartPosition.CenterScreen
                    frmCustos.CalritroOwner = Me
                    If e.ColumnIndex = 2 AndAlso frmCustos.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value = mstrCustomerRef
                        dgvPayment.Rows(e.RowIndex).Cells("CustomerID").Value = micustomerID
                        dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value = mstrCustomerName
                        dgvPayment.DataSource = mdvPayment
                        ' Rebuilding the columns drops the cell ReadOnly flags, so
                        ' MakeTheGridReadOnly re-applies them after the dialog.
                        CreateGridColumnStyle(True)
                    End If
                    frmCustos.Dispose()
                    MakeTheGridReadOnly()
                    If bBulkSettlementsSysSetting And bAccountSettlement AndAlso IIf(IsDBNull(dgvPayment.Rows(e.RowIndex).Cells("CustomerID").Value) = True, 0, dgvPayment.Rows(e.RowIndex).Cells("CustomerID").Value) > 0 Then
                        If Not CBool(IIf(IsDBNull(dgvPayment.Rows(e.RowIndex).Cells("bAddedByFile").Value) = True, False, dgvPayment.Rows(e.RowIndex).Cells("bAddedByFile").Value)) Then
                            RefreshTotalForImport()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. DropBlankLines acts on the table before Validate sends its changes, and
    ''' KeepBlankLine runs after Validate has replaced the bound view.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        DropBlankLines(mdspaymentsDynamic.Tables(0))
        Validate(True)
        KeepBlankLine(mdvPayment)
    End Sub

    ''' <summary>
    ''' Checks the batch reference and total, then sends the changed lines, stamped with the
    ''' selected currency, to the validation service. Lines it returns with CustomerID 0 keep the
    ''' grid editable and Post disabled. With none, the grid is locked and Post enabled. Edit and
    ''' Post are disabled first, so any early exit leaves Post off.
    ''' </summary>
    Private Sub Validate(Optional ByVal bShowMesage As Boolean = True)
        Dim dsResultValidate As DataSet
        Dim iCount As Integer
        Dim dr As DataRow
        Dim drv As DataRow
        Dim drResult() As DataRow

        Try
            btnEdit.Enabled = False
            btnPost.Enabled = False
            iCount = 0
            If txtRefence.Text.Trim = "" Then
                If bShowMesage Then
                    MessageBox.Show("Please enter Batch Reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtRefence.Focus()
                Exit Sub
            End If


            ' A zero total is refused only while there are no lines. With lines present the
            ' remainder must instead be 0, which is checked after Validatedata.
            If IIf(txtAmount.Text.Trim = "", 0, Val(txtAmount.Text)) = 0 AndAlso (mdspaymentsDynamic Is Nothing OrElse mdspaymentsDynamic.Tables(0).Rows.Count = 0) Then
                If bShowMesage Then
                    MessageBox.Show("Please enter Total Batch Amount.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtAmount.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtAmount.Text.Trim) Then
                If bShowMesage Then
                    MessageBox.Show("Please enter numeric value for Total Batch Amount.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtAmount.Focus()
                Exit Sub
            End If

            dsResultValidate = New DataSet
            If mdspaymentsDynamic Is Nothing OrElse mdspaymentsDynamic.Tables(0).Rows.Count = 0 Then
                If bShowMesage Then
                    MessageBox.Show("Please enter Payment details.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Exit Sub
            End If
            If mdspaymentsDynamic.Tables(0).Rows.Count > 0 Then
                If Not Validatedata(True) Then Exit Sub
                If IIf(txtAmount.Text.Trim = "", 0, Val(txtAmount.Text)) <> 0 Then
                    If bShowMesage Then
                        MessageBox.Show("Total Batch Amount should match with payment details.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Exit Sub
                End If
                dsResultValidate = mdspaymentsDynamic.GetChanges
                If Not (dsResultValidate Is Nothing) Then
                    ' Every changed line is stamped with the combo's current CurrencyID before
                    ' being sent.
                    For Each dr In dsResultValidate.Tables(0).Rows
                        dr("CurrencyID") = cmbCurrency.SelectedValue
                    Next
                End If

                dsResultValidate = dsResultValidate.GetChanges
                mdspaymentsDynamic = Common.oWS.ReceiveMakeBatchPaymentsValidate(dsResultValidate, cSession.DealerCode)
                If Not (mdspaymentsDynamic Is Nothing) Then
                    For Each drv In mdspaymentsDynamic.Tables(0).Rows
                        If drv("CustomerID") = 0 Then
                            iCount = iCount + 1
                        End If
                    Next
                End If

                If bBulkSettlementsSysSetting And bAccountSettlement Then
                    ' Settlement rule: a batch made only of file lines needs at least one line
                    ' ready to import. Example: three imported lines that all carry errors and no
                    ' manual line give this message, and the exit leaves Post and Edit disabled.
                    drResult = mdspaymentsDynamic.Tables(0).Select("Isnull(bAddedByFile, 0) = 0")
                    If drResult.Length = 0 Then
                        drResult = mdspaymentsDynamic.Tables(0).Select("Isnull(bReadyToImport, 0) = 1")
                        If drResult.Length = 0 Then
                            MessageBox.Show("There should be at least one file import record without errors.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If iCount > 0 Then
                bEnablePost = False
            Else
                bEnablePost = True
            End If
            bshowCustomerFeilds = True

            ' The grid is rebound to the service's returned table, so the flags set below apply to
            ' the rows now shown.
            If Not (mdspaymentsDynamic.Tables(0) Is Nothing) Then mdvPayment = mdspaymentsDynamic.Tables(0).DefaultView

            If bEnablePost Then
                With mdvPayment
                    .AllowNew = False
                    .AllowDelete = False
                    .AllowEdit = False
                End With
                btnValidate.Enabled = False
                btnEdit.Enabled = True
                btnPost.Enabled = True

            Else
                With mdvPayment
                    .AllowNew = True
                    .AllowDelete = True
                    .AllowEdit = True
                End With
                btnValidate.Enabled = True
                btnEdit.Enabled = True
                btnPost.Enabled = False
            End If

            dgvPayment.DataSource = mdvPayment
            CreateGridColumnStyle(True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only number-format errors get a message. Handling this event suppresses the grid's default
    ''' error dialog, so other data errors pass silently.
    ''' </summary>
    Private Sub dgvPayment_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvPayment.DataError
        Try
            If e.Exception.Message.Contains("Input string was not in a correct format.") Then
                MessageBox.Show("Please enter numeric value.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the view and rebuilds the columns so validated lines can be changed. Validate must
    ''' then run again before Post is enabled.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            btnValidate.Enabled = True
            btnEdit.Enabled = False
            btnPost.Enabled = False
            With mdvPayment
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            dgvPayment.DataSource = mdvPayment
            CreateGridColumnStyle(True)
            KeepBlankLine(mdvPayment)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' In settlement mode a row added from a file cannot be deleted. Other rows need a Yes answer,
    ''' and No is the default button. The row is still in the table when this recount runs; the
    ''' recount after removal happens in dgvPayment_UserDeletedRow. With two grid rows, the one
    ''' going plus the kept blank line, the remainder returns to the full total, so deleting the
    ''' only 200 line of a 500 batch shows 500.00.
    ''' </summary>
    Private Sub dgvPayment_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvPayment.UserDeletingRow
        Try
            If Not e.Row Is Nothing Then
                If bBulkSettlementsSysSetting AndAlso bAccountSettlement AndAlso CBool(IIf(IsDBNull(e.Row.Cells("bAddedByFile").Value) = True, False, e.Row.Cells("bAddedByFile").Value)) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            ' Prompt the user before deleting the rows. '
            If Not e.Row.IsNewRow Then
                Dim result As DialogResult = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If result = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                Else
                    If bBulkSettlementsSysSetting And bAccountSettlement Then
                        RefreshTotalForImport()
                    Else
                        RefreshTotal()
                    End If
                    If dgvPayment.Rows.Count = 2 Then
                        txtAmount.Text = Format(intInitialtotalAmount, "#0.00")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Amounts are typed in the selected currency and the column formats embed its symbol. A change
    ''' therefore re-reads the rates, rebuilds the columns and discards the lines. Once lines are
    ''' counted the recount methods disable this combo until a reset.
    ''' </summary>
    Private Sub cmbCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedIndexChanged
        Try
            SetCurrencyDetails()
            bshowCustomerFeilds = False
            CreateGridColumnStyle(True)
            miPaymentID = 0

            CreateDynamicDataSet()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Commits the search button cell at once. AcceptChanges marks every row of the grid's table
    ''' Unchanged, so rows accepted here are no longer returned by the GetChanges calls in Validate,
    ''' Post and BindData.
    ''' </summary>
    Private Sub dgvPayment_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPayment.CurrentCellDirtyStateChanged
        Try
            If dgvPayment.Columns(dgvPayment.CurrentCell.ColumnIndex).Name = "btnSearch" Then
                If dgvPayment.IsCurrentCellDirty Then
                    dgvPayment.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    mdspaymentsDynamic.AcceptChanges()
                End If
                If Not IsDBNull(dgvPayment.CurrentRow.Cells(0).Value) Then
                    If dgvPayment.CurrentRow.Cells(0).Value = 1 Then
                        mdspaymentsDynamic.AcceptChanges()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' TrapKey returning True marks the key handled, so it never reaches the box.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        e.Handled = TrapKey(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Only the digits 0 to 9 (codes 48 to 57) and backspace (8) pass, so a decimal point or minus
    ''' sign cannot be typed. The String parameter is compared numerically through VB's implicit
    ''' conversion.
    ''' </summary>
    Private Function TrapKey(ByVal KCode As String) As Boolean
        If (KCode >= 48 And KCode <= 57) Or (KCode = 8) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rows added to the bound view, by typing, binding or the file import, reach the grid and
    ''' trigger a recount.
    ''' </summary>
    Private Sub dgvPayment_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvPayment.RowsAdded
        Try
            If bBulkSettlementsSysSetting And bAccountSettlement Then
                RefreshTotalForImport()
            Else
                RefreshTotal()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The payments keep a blank line, where the next is typed, in place of the grid's new row (see KeepBlankLine).</summary>
    Private Sub dgvPayment_DataBindingComplete(ByVal sender As Object, ByVal e As EventArgs) Handles dgvPayment.DataBindingComplete, dgvPayment.CellEndEdit
        KeepBlankLine(mdvPayment)
    End Sub

    ''' <summary>
    ''' After a Yes, the lines, batch reference and total are cleared, and the currency combo and
    ''' total box become editable again. The payment method and currency keep their selections.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            If MessageBox.Show("Do you want to discard the changes?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                mdvPayment = Nothing
                mdspaymentsDynamic = Nothing
                bshowCustomerFeilds = False
                CreateDynamicDataSet()
                bshowCustomerFeilds = False
                dgvPayment.DataSource = mdvPayment
                txtRefence.Text = ""
                cmbCurrency.Enabled = True
                btnValidate.Enabled = True
                btnPost.Enabled = False
                btnEdit.Enabled = False
                txtAmount.Enabled = True
                txtAmount.Text = Format(0, "#0.00")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Typing a reference or a name opens the customer search prefilled with that text. On OK the
    ''' row takes the chosen reference, ID and name. An empty cell opens no dialog.
    ''' </summary>
    Private Sub dgvPayment_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPayment.CellEndEdit
        Dim sValue As String
        Try
            If e.RowIndex > -1 Then
                If e.ColumnIndex = 0 OrElse e.ColumnIndex = 1 Then
                    sValue = ""

                    Select Case e.ColumnIndex
                        Case 0
                            If Not (dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value Is Nothing) Then
                                sValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value.ToString.Trim
                            End If
                        Case 1
                            If Not (dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value Is Nothing) Then
                                sValue = dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value.ToString.Trim
                            End If
                    End Select

                    If Not (sValue = "") Then
                        Dim frmCustos As New frmCustomerSearchAll


                        frmCustos.strCustomerRef = sValue
                        frmCustos.StartPosition = FormStartPosition.CenterScreen
                        frmCustos.CalritroOwner = Me
                        If (e.ColumnIndex = 0 Or e.ColumnIndex = 1) AndAlso frmCustos.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            dgvPayment.Rows(e.RowIndex).Cells("CustomerReference").Value = mstrCustomerRef
                            dgvPayment.Rows(e.RowIndex).Cells("CustomerID").Value = micustomerID
                            dgvPayment.Rows(e.RowIndex).Cells("CustomerName").Value = mstrCustomerName
                            dgvPayment.DataSource = mdvPayment
                        End If
                        frmCustos.Dispose()
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Under Mono the grid raises CellValidated before it sets the value typed: the batch's rest is worked out again as the edit ends.
    Private Sub dgvPayment_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvPayment.CellValidated, dgvPayment.CellEndEdit
        Dim iTotal As Decimal
        Dim iCount As Integer
        Dim cellTotalValue As Decimal
        Try
            If dgvPayment.Columns(e.ColumnIndex).Name = "Amount" Then
                If dgvPayment.RowCount > 0 Then
                    iTotal = 0.0D
                    iCount = 0
                    cmbCurrency.Enabled = False
                    If txtAmount.Enabled = True Then
                        If txtAmount.Text = "" Then
                            intInitialtotalAmount = 0.0D
                        Else
                            intInitialtotalAmount = Convert.ToDecimal(txtAmount.Text)
                        End If
                        txtAmount.Enabled = False
                    End If
                    If bBulkSettlementsSysSetting And bAccountSettlement Then
                        RefreshTotalForImport()
                    Else
                        For iCount = 0 To dgvPayment.RowCount - 1
                            cellTotalValue = 0
                            If dgvPayment(e.ColumnIndex, iCount).Value Is Nothing Then
                                cellTotalValue = 0
                            ElseIf dgvPayment(e.ColumnIndex, iCount).Value.ToString() = "" Then
                                cellTotalValue = 0
                            ElseIf Not IsNumeric(dgvPayment(e.ColumnIndex, iCount).Value) Then
                                cellTotalValue = 0
                            Else
                                cellTotalValue = CDec(dgvPayment(e.ColumnIndex, iCount).Value)
                            End If

                            iTotal += cellTotalValue
                        Next

                        subtotal = intInitialtotalAmount - iTotal
                        txtAmount.Text = Format(subtotal, "#0.00")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Under Mono the grid raises RowsRemoved alone as a line is deleted: the amount left is worked out again as a row goes.
    Private Sub dgvPayment_UserDeletedRow(ByVal sender As Object, ByVal e As EventArgs) Handles dgvPayment.UserDeletedRow, dgvPayment.RowsRemoved
        If bBulkSettlementsSysSetting And bAccountSettlement Then
            RefreshTotalForImport()
        Else
            RefreshTotal()
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an .xls or .xlsx file and reads its first sheet into dtResult. It records
    ''' the file name, extension and sheet in a header row and sends both to
    ''' BulkOutstandingSettlementImportDetail. It lists the returned lines that are not ready, with
    ''' their errors, and lets the user stop. It then appends every returned line, errors included,
    ''' to the grid's table. The wait cursor is restored by the outer Finally on every exit.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Try
            Dim OpenFileDialog1 As OpenFileDialog
            Dim dsBulkImportHead As DataSet
            Dim dsBulkOutstandingSettlementImportDetail As DataSet
            Dim dsResult As DataSet
            Dim fiLead As System.IO.FileInfo
            Dim strRowValue As String
            Dim drImportDetail As DataRow
            Dim dQty As Decimal
            Dim foundRows() As DataRow
            Dim iCount As Integer
            Try
                OpenFileDialog1 = New OpenFileDialog
                OpenFileDialog1.Filter = "Excel Files (*.xls;*.xlsx)|*.xls;*.xlsx"
                OpenFileDialog1.FilterIndex = 1
                OpenFileDialog1.AddExtension = True

                Me.Cursor = Cursors.WaitCursor

                If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                    If OpenFileDialog1.FileName = "" Then
                        MessageBox.Show("Please select a file to import.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        fiLead = New System.IO.FileInfo(OpenFileDialog1.FileName)
                        If Not fiLead.Exists Then
                            MessageBox.Show("File does not exist.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If fiLead.Length = 0 Then
                                MessageBox.Show("Selected file does not contain the data.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                ' GetExcelSheetNames sets strSheetName, which PopulateDataGrid's
                                ' query then reads, so the call order matters.
                                GetExcelSheetNames(OpenFileDialog1.FileName, fiLead.Extension)
                                PopulateDataGrid(OpenFileDialog1.FileName, fiLead)
                                If dtResult Is Nothing Then Exit Sub
                                dsBulkImportHead = Common.oWS.BulkOutstandingSettlementImportHeaderList(-1, cSession.DealerCode)
                                If Not (dsBulkImportHead Is Nothing) AndAlso Not (dsBulkImportHead.Tables Is Nothing) Then
                                    drImportDetail = dsBulkImportHead.Tables(0).NewRow
                                    drImportDetail("fileName") = OpenFileDialog1.FileName.ToString()
                                    drImportDetail("Extintion") = fiLead.Extension
                                    drImportDetail("SheetName") = strSheetName
                                    dsBulkImportHead.Tables(0).Rows.Add(drImportDetail)
                                End If
                                dsResult = New DataSet
                                dsResult.Tables.Add(dtResult)
                                dsBulkOutstandingSettlementImportDetail = Common.oWS.BulkOutstandingSettlementImportDetail(dsResult, dsBulkImportHead, cSession.DealerCode)
                                strRowValue = ""
                                If Not (dsBulkOutstandingSettlementImportDetail Is Nothing) AndAlso Not (dsBulkOutstandingSettlementImportDetail.Tables Is Nothing) Then
                                    If dsBulkOutstandingSettlementImportDetail.Tables.Count > 0 And dsBulkOutstandingSettlementImportDetail.Tables(0).Rows.Count > 0 Then
                                        ' Collects the lines the service marked as not ready, for
                                        ' the error summary.
                                        foundRows = dsBulkOutstandingSettlementImportDetail.Tables(0).Select("bReadyToImport = 0")
                                        For iCount = 0 To foundRows.Length - 1
                                            drImportDetail = foundRows(iCount)
                                            ' Each entry reads "Invoice Number:" plus the number,
                                            ' "  Payment Amount:" plus Currency.Symbol and the
                                            ' amount, then " Error:" plus the text. Math.Round
                                            ' uses banker's rounding, so 10.125 shows as 10.12 and
                                            ' 10.135 as 10.14.
                                            strRowValue += "Invoice Number:" + IIf(IsDBNull(drImportDetail("InvoiceNumber")), "", drImportDetail("InvoiceNumber")) + _
                                            "  Payment Amount:" + Currency.Symbol + Math.Round(CDec(IIf(IsDBNull(drImportDetail("PaymentAmount")), 0.0, drImportDetail("PaymentAmount"))), 2).ToString() + " Error:" + IIf(IsDBNull(drImportDetail("Error")), 0.0, drImportDetail("Error")).ToString + vbNewLine
                                        Next
                                    End If
                                End If
                                If Not strRowValue = "" Then
                                    Me.Cursor = Cursors.Default
                                    Dim frmCustos As New frmWebSaleMessage
                                    frmCustos.sText = strRowValue
                                    frmCustos.CalritroOwner = Me
                                    frmCustos.StartPosition = FormStartPosition.CenterScreen
                                    frmCustos.ShowDialog()
                                    frmCustos.Dispose()
                                    Dim result As DialogResult = MessageBox.Show("Errors found do you want to continue?.", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                                    If result = Windows.Forms.DialogResult.No Then
                                        Exit Sub
                                    End If
                                End If
                                dQty = 0.0D
                                If Not (dsBulkOutstandingSettlementImportDetail Is Nothing) AndAlso Not (dsBulkOutstandingSettlementImportDetail.Tables Is Nothing) Then
                                    If dsBulkOutstandingSettlementImportDetail.Tables.Count > 0 And dsBulkOutstandingSettlementImportDetail.Tables(0).Rows.Count > 0 Then
                                        foundRows = dsBulkOutstandingSettlementImportDetail.Tables(0).Select()
                                        For iCount = 0 To foundRows.Length - 1
                                            drImportDetail = foundRows(iCount)
                                            Dim drResult = mdspaymentsDynamic.Tables(0).NewRow
                                            drResult("CustomerName") = IIf(IsDBNull(drImportDetail("CustomerName")), "", drImportDetail("CustomerName"))
                                            drResult("CustomerReference") = IIf(IsDBNull(drImportDetail("CustomerReference")), "", drImportDetail("CustomerReference"))
                                            drResult("CustomerID") = IIf(IsDBNull(drImportDetail("CustomerID")), 0, drImportDetail("CustomerID"))
                                            If Not Currency.IsBaseCurrency Then
                                                drResult("Amount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("PaymentAmount")), 0.0, drImportDetail("PaymentAmount"))), 2)
                                                drResult("OutstandingInvoiceAmount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("OutstandingAmount")), 0.0, drImportDetail("OutstandingAmount"))), 2)
                                            Else
                                                drResult("Amount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("PaymentAmount")), 0.0, drImportDetail("PaymentAmount"))), 2)
                                                drResult("OutstandingInvoiceAmount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("OutstandingAmount")), 0.0, drImportDetail("OutstandingAmount"))), 2)
                                            End If
                                            drResult("CurrencyID") = Currency.ID
                                            drResult("InvoiceReference") = IIf(IsDBNull(drImportDetail("InvoiceNumber")), "", drImportDetail("InvoiceNumber"))
                                            drResult("TotalInvoiceAmount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("InvoiceTotal")), 0.0, drImportDetail("InvoiceTotal"))), 2)
                                            ' A line counts as added by the file only when the
                                            ' service matched an invoice (InvoiceID above 0).
                                            ' Unmatched lines stay editable and deletable like
                                            ' manual lines.
                                            If IIf(IsDBNull(drImportDetail("InvoiceID")), 0, drImportDetail("InvoiceID")) > 0 Then
                                                drResult("bAddedByFile") = True
                                            Else
                                                drResult("bAddedByFile") = False
                                            End If
                                            drResult("bReadyToImport") = IIf(IsDBNull(drImportDetail("bReadyToImport")), False, drImportDetail("bReadyToImport"))
                                            drResult("Error") = IIf(IsDBNull(drImportDetail("Error")), "", drImportDetail("Error"))
                                            drResult("InvoiceID") = IIf(IsDBNull(drImportDetail("InvoiceID")), 0, drImportDetail("InvoiceID"))
                                            drResult("InvoiceTypeID") = IIf(IsDBNull(drImportDetail("InvoiceTypeID")), 0, drImportDetail("InvoiceTypeID"))
                                            drResult("FileAmount") = Math.Round(CDec(IIf(IsDBNull(drImportDetail("FileAmount")), 0, drImportDetail("FileAmount"))), 2)
                                            ' A returned DBNull in bReadyToImport makes this
                                            ' comparison throw. The inner Catch then shows the
                                            ' message, leaving the lines already appended in the
                                            ' table.
                                            If drImportDetail("bReadyToImport") = True Then
                                                dQty += IIf(IsDBNull(drImportDetail("PaymentAmount")), 0.0, drImportDetail("PaymentAmount"))
                                            End If
                                            ' Each appended row reaches the bound grid, whose
                                            ' RowsAdded handler recomputes the remainder.
                                            mdspaymentsDynamic.Tables(0).Rows.Add(drResult)
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Locks the cells of the file lines just added.
                MakeTheGridReadOnly()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Opens the workbook through OLE DB, using the older provider for .xls and the newer one
    ''' otherwise. It reads the table schema and keeps the first TABLE_NAME the provider lists, with
    ''' single quotes removed. Example: 'Sales Data$' becomes Sales Data$. Errors are caught and
    ''' give False.
    ''' </summary>
    Private Function GetExcelSheetNames(ByVal excelFile As String, ByVal strExtension As String) As Boolean
        Dim objConn As OleDbConnection = Nothing
        Dim dt As DataTable = Nothing

        Try
            Dim THE_CONNECTION_STRING As String = ""
            If strExtension = ".xls" Then
                THE_CONNECTION_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & excelFile & ";Extended Properties=Excel 8.0;"
            Else
                THE_CONNECTION_STRING = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & excelFile & ";Extended Properties=Excel 12.0 Xml;"
            End If

            ' Create connection object by using the preceding connection string.
            objConn = New OleDbConnection(THE_CONNECTION_STRING)
            ' Open connection with the database.

            If objConn.State <> ConnectionState.Open Then objConn.Open()

            ' Get the data table containg the schema guid.
            dt = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

            If dt Is Nothing Then
                Return False
            End If

            If dt.Rows Is Nothing Then
                Return False
            End If

            ' A schema with no rows makes Rows(0) throw, and the Catch returns False with
            ' strSheetName unchanged.
            strSheetName = dt.Rows(0)("TABLE_NAME").ToString().Trim().Replace("'", "")

            If strSheetName = "" Then
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            ' Free resources.
            If Not objConn Is Nothing Then
                ' The connection is closed and disposed on every path. The schema table is
                ' disposed only inside this block, which runs once the connection object exists.
                If objConn.State <> ConnectionState.Closed Then objConn.Close()
                objConn.Dispose()
                If Not dt Is Nothing Then
                    dt.Dispose()
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' Reads the whole sheet with HDR=YES, so the first row supplies column names, and drops rows
    ''' that are empty in every column. It then needs Invoice Number and Payment Amount columns,
    ''' with or without the space; the spaced forms are renamed, so later code sees InvoiceNumber
    ''' and PaymentAmount. It also needs at least one row and numeric payment amounts. Any failure
    ''' sets dtResult to Nothing.
    ''' </summary>
    Private Sub PopulateDataGrid(ByVal strFile As String, ByVal fiLead As System.IO.FileInfo)
        Dim FileSystem As String
        Dim MaxRows As Integer
        Dim Delimiter As String
        Dim hshCapMapList As Hashtable
        FileSystem = String.Empty
        MaxRows = 10
        Delimiter = ","
        Me.Cursor = Cursors.WaitCursor
        Dim strFileName As String = strFile.Trim()
        ' Created with an empty connection string. The real one is assigned once the file
        ' extension is known.
        Dim oleDbConnct As New OleDbConnection(FileSystem)
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        hshCapMapList = New Hashtable
        hshCapMapList.Add("Invoice Number", "0")
        hshCapMapList.Add("Payment Amount", "0")

        If Not fiLead.Exists Then
            MessageBox.Show("File does not exist.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim strSqlString As String
            Try
                Dim irows As Integer
                strSqlString = String.Empty
                If fiLead.Extension.ToLower() = ".xls" Then
                    FileSystem = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFileName & ";Extended Properties=""Excel 8.0;HDR=YES"";"
                Else
                    FileSystem = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
                End If

                ' The sheet name is bracket-quoted, with any "]" doubled so it stays inside the
                ' brackets.
                strSqlString = "SELECT * FROM [" & strSheetName.Replace("]", "]]") & "]"
                If fiLead.Extension.ToLower() = ".xls" Or fiLead.Extension.ToLower() = ".xlsx" Then
                    oleDbConnct.ConnectionString = FileSystem
                    If oleDbConnct.State <> ConnectionState.Open Then
                        oleDbConnct.Open()
                    End If
                    da = New OleDbDataAdapter(strSqlString, oleDbConnct)
                    dtResult = New DataTable()
                    dtResult.TableName = "tblData"
                    da.Fill(dtResult)
                    ' Blank rows are removed from a copy while the original is iterated. Each
                    ' removal shifts later indexes, hence irows - iRemovedRows. Example: with rows
                    ' 0 and 2 blank, index 0 is removed first, then the former row 2 is removed at
                    ' index 1.
                    Dim dtTemp = dtResult.Copy()
                    irows = 0
                    Dim iRemovedRows As Integer = 0
                    For Each dr As DataRow In dtResult.Rows
                        Dim mValue As Boolean = False
                        For Each col As DataColumn In dtResult.Columns
                            If Not String.IsNullOrEmpty(dr(col.ColumnName).ToString()) Then
                                mValue = True
                                Exit For
                            End If
                        Next
                        If mValue = False Then
                            If dtTemp.Rows.Count > irows - iRemovedRows Then
                                dtTemp.Rows.RemoveAt(irows - iRemovedRows)
                                iRemovedRows += 1
                            End If
                        End If
                        irows = irows + 1
                    Next
                    dtResult.Clear()
                    dtResult = dtTemp
                Else
                    dtResult = ds.Tables("tblData").Copy()
                    ds.Dispose()
                End If
                ' The template checks run only when the sheet has more than one column. A
                ' single-column sheet reaches the import with none of these checks.
                If dtResult.Columns.Count > 1 Then

                    Dim strMsg = ""
                    If Not dtResult.Columns.Contains("Invoice Number") And Not dtResult.Columns.Contains("InvoiceNumber") Then
                        strMsg = "Invoice Number,"
                    Else
                        If dtResult.Columns.Contains("Invoice Number") Then
                            dtResult.Columns("Invoice Number").ColumnName = "InvoiceNumber"
                        End If
                    End If

                    If Not dtResult.Columns.Contains("Payment Amount") And Not dtResult.Columns.Contains("PaymentAmount") Then
                        strMsg += "Payment Amount,"
                    Else
                        If dtResult.Columns.Contains("Payment Amount") Then
                            dtResult.Columns("Payment Amount").ColumnName = "PaymentAmount"
                        End If
                    End If

                    If Not strMsg = "" Then
                        MessageBox.Show("Selected file does not contain filed(s) matched with the template " + strMsg + ".", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dtResult = Nothing
                        Exit Sub
                    End If
                    If dtResult.Rows.Count = 0 Then
                        MessageBox.Show("Selected file does not contain any records" + strMsg + ".", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dtResult = Nothing
                        Exit Sub
                    End If

                    If Not ValidateTheFileContent(dtResult) Then
                        MessageBox.Show("File Payment amounts should be in number format", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dtResult = Nothing
                        Exit Sub
                    End If
                End If
            Catch ex As System.Exception
                dtResult = Nothing
                ' Errors from the .xls provider get the message about an invalid or locked file.
                ' Others show their own text.
                If ex.Source = "Microsoft JET Database Engine" Then
                    MessageBox.Show("You have selected invalid data file or file has opened exclusively by another process.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Finally
                Me.Cursor = Cursors.Default
                If Not da Is Nothing Then
                    da.Dispose()
                End If
                If Not oleDbConnct Is Nothing Then
                    If oleDbConnct.State <> ConnectionState.Closed Then
                        oleDbConnct.Close()
                    End If
                    oleDbConnct = Nothing
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Settlement mode only. Every cell of a file line becomes read-only except Comment, while
    ''' manual lines lock just the five columns filled from the file. It has to be called after
    ''' every CreateGridColumnStyle, because the rebuilt columns lose these flags.
    ''' </summary>
    Private Sub MakeTheGridReadOnly()
        If bBulkSettlementsSysSetting And bAccountSettlement Then
            For Each dr As DataGridViewRow In dgvPayment.Rows
                If IIf(IsDBNull(dr.Cells("bAddedByFile").Value) = True, False, dr.Cells("bAddedByFile").Value) = True Then
                    For Each dc As DataGridViewCell In dr.Cells
                        If Not (dc.OwningColumn.Name = "Comment") Then dc.ReadOnly = True
                    Next
                Else
                    For Each dc As DataGridViewCell In dr.Cells
                        If dc.OwningColumn.Name = "FileAmount" OrElse dc.OwningColumn.Name = "InvoiceReference" OrElse dc.OwningColumn.Name = "TotalInvoiceAmount" OrElse dc.OwningColumn.Name = "OutstandingInvoiceAmount" OrElse dc.OwningColumn.Name = "Error" Then
                            dc.ReadOnly = True
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Every row's PaymentAmount must parse as a Decimal in the current culture, so "1,234.50"
    ''' passes where the comma is the group separator. An empty cell read as DBNull cannot convert
    ''' to String, and the exception travels to PopulateDataGrid's Catch, which also clears
    ''' dtResult.
    ''' </summary>
    Private Function ValidateTheFileContent(ByVal dsResult As DataTable) As Boolean
        Dim foundRows() As DataRow
        Dim iCount As Integer
        Dim drImportDetail As DataRow
        Dim dQty As Decimal
        Try
            foundRows = dsResult.Select()
            For iCount = 0 To foundRows.Length - 1
                drImportDetail = foundRows(iCount)
                If Not Decimal.TryParse(drImportDetail("PaymentAmount"), dQty) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub RefreshTotalForImport()
        Dim dsDynamic As DataSet
        Dim drippareent As DataRow
        Dim dr As DataRow
        Dim iCount As Integer
        Dim foundRowsparent() As DataRow
        Dim foundRows() As DataRow
        Try
            If Not mdspaymentsDynamic Is Nothing AndAlso mdspaymentsDynamic.Tables.Count > 0 AndAlso mdspaymentsDynamic.Tables(0).Rows.Count > 0 Then
                cmbCurrency.Enabled = False
                If txtAmount.Enabled = True Then
                    If txtAmount.Text = "" Then
                        intInitialtotalAmount = 0.0D
                    Else
                        intInitialtotalAmount = Convert.ToDecimal(txtAmount.Text)
                    End If
                    txtAmount.Enabled = False
                End If
                subtotal = intInitialtotalAmount
                dsDynamic = New DataSet
                If mdspaymentsDynamic.Tables(0).Rows.Count > 0 Then
                    dsDynamic = mdspaymentsDynamic
                    If Not dsDynamic Is Nothing Then
                        foundRowsparent = dsDynamic.Tables(0).Select("IsNull(Amount,0) <> 0 And IsNull(CustomerID,0) > 0 And IsNull(bReadyToImport, 0) = 0 And IsNull(bAddedByFile, 0) = 0")
                        For iCount = 0 To foundRowsparent.Length - 1
                            drippareent = foundRowsparent(iCount)
                            If Not drippareent.RowState = DataRowState.Deleted Then
                                subtotal -= drippareent("Amount")
                            End If
                            ' The text is written only inside the loops, so when no line qualifies
                            ' the previous remainder stays on screen.
                            txtAmount.Text = Format(subtotal, "#0.00")
                        Next
                        foundRows = dsDynamic.Tables(0).Select("IsNull(Amount,0) > 0 And IsNull(CustomerID,0) > 0 And IsNull(bReadyToImport, 0) = 1 And IsNull(bAddedByFile, 0) = 1")
                        For iCount = 0 To foundRows.Length - 1
                            dr = foundRows(iCount)
                            If Not dr.RowState = DataRowState.Deleted Then
                                subtotal -= dr("Amount")
                            End If
                            txtAmount.Text = Format(subtotal, "#0.00")
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows "..." in every cell of the search button column, whatever value the cell holds.
    ''' </summary>
    Private Sub dgvPayment_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPayment.CellFormatting
        If e.ColumnIndex = 2 Then
            e.Value = "..."
        End If
    End Sub
End Class
