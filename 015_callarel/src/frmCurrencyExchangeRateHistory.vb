' Shows the exchange-rate history of one currency in a read-only grid, over a date range that
' starts as the last 365 days. The constructor stores the currency and effective date and sets the
' default range. Load copies that range into the date pickers, builds the grid columns, then calls
' BindData. Search copies the pickers back into the range and calls BindData again. BindData picks
' one of two web-service queries by the state of chkLastChanges, and it reads the dataset kept in
' mdsExchangeRatesHistory to set the currency label.
Option Compare Text
Imports Calritro.View.Common
Public Class frmCurrencyExchangeRateHistory
    Private _currencyID As Integer
    Private _effectiveDate As Date
    Private _dateFrom As Date
    Private _dateTo As Date
    ''' <summary>
    ''' Holds the last dataset that CurrencyRateList returned. It is assigned only in the checked
    ''' branch of BindData and is left unchanged when a query gives Nothing.
    ''' </summary>
    Private mdsExchangeRatesHistory As DataSet

#Region "Public Properties"
    Public ReadOnly Property CurrencyID() As Integer
        Get
            Return _currencyID
        End Get
    End Property

    Public Property DateFrom() As Date
        Get
            Return _dateFrom
        End Get
        Set(ByVal Value As Date)
            _dateFrom = Value
        End Set
    End Property

    Public Property DateTo() As Date
        Get
            Return _dateTo
        End Get
        Set(ByVal Value As Date)
            _dateTo = Value
        End Set
    End Property

    Public ReadOnly Property EffectiveDate() As Date
        Get
            Return _effectiveDate
        End Get
    End Property
#End Region

    Public Sub New(ByVal oCurrencyID As Integer, ByVal oEffectiveDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _currencyID = oCurrencyID
        _effectiveDate = oEffectiveDate

        ' Both range bounds pass through ToShortDateString and are converted back to Date, which
        ' drops the time of day. A call at 14:30 gives midnight for both DateFrom and DateTo.
        Dim TimeSpan As New System.TimeSpan(365, 0, 0, 0)
        _dateFrom = System.DateTime.Now.Subtract(TimeSpan).ToShortDateString()
        _dateTo = System.DateTime.Now.ToShortDateString()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frmCurrencyExchangeRateHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The pickers must hold the range before BindData runs, because its unchecked branch
            ' reads the pickers directly and not the properties.
            dtpToDate.Value = Me.DateTo
            dtpFromDate.Value = Me.DateFrom
            Me.Text = mCommon.TranslateText("history", "")
            ' The columns are built before binding because CreateGridColumnStyle turns
            ' AutoGenerateColumns off.
            CreateGridColumnStyle()
            Call BindData()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Taking the short date string strips the time the picker may carry, so the stored
            ' bounds are again midnight values.
            Me.DateFrom = dtpFromDate.Value.ToShortDateString()
            Me.DateTo = dtpToDate.Value.ToShortDateString()
            BindData()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CurrencyRateList(ByVal aCurrencyID As Integer, ByVal aEffectiveDate As DateTime, ByVal aDateFrom As DateTime, ByVal aDateTo As DateTime) As DataSet
        Try
            Return Common.oWS.CurrencyRatelist(aCurrencyID, aEffectiveDate, aDateFrom, aDateTo, cSession.DealerCode)
        Catch exp As Exception
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Callers get Nothing after the error has already been shown. BindData then clears the
        ' grid.
        Return Nothing
    End Function

    Private Sub BindData()
        Try
            Dim dvw As DataView
            If chkLastChanges.Checked = True Then
                ' The checked branch lets the service apply the effective date and the range
                ' itself, using DateFrom and DateTo.
                Dim dsRates As DataSet = CurrencyRateList(Me.CurrencyID, Me.EffectiveDate, Me.DateFrom, Me.DateTo)
                ' Nothing means the error has already been shown. The grid is cleared and the
                ' label is left as it was.
                If dsRates Is Nothing Then
                    Me.dgvCurrency.DataSource = Nothing
                    Exit Sub
                End If
                mdsExchangeRatesHistory = dsRates
                dvw = mdsExchangeRatesHistory.Tables("tblCurrencyExchangeRatesHistory").DefaultView
            Else
                Dim mdsHistory As DataSet
                ' This call has no wrapper of its own, so a service failure reaches the Catch at
                ' the end of this method.
                mdsHistory = Common.oWS.CurrencyRateHistoryList(Me.CurrencyID, cSession.DealerCode)
                dvw = mdsHistory.Tables(0).DefaultView
                ' The filter works on the client, with # date literals built from the picker
                ' values. The lower bound is formatted without a time, so it starts at midnight of
                ' the From day. The upper bound adds 86399 seconds, which takes a midnight To date
                ' to 11:59:59 PM on the same day, so that whole day is included.
                dvw.RowFilter = "EffectiveDate >= #" & Format(dtpFromDate.Value, "dd/MMM/yyyy") & "#  and EffectiveDate <= #" & Format(DateAdd(DateInterval.Second, 86399, dtpToDate.Value), "dd/MMM/yyyy h:m:s tt") & "# "
            End If
            ' Turning off new, delete and edit makes the view read-only, in line with the grid
            ' settings made in CreateGridColumnStyle.
            With dvw
                .AllowNew = False   'this stops the empty row from appearing on the datagrid
                .AllowDelete = False
                .AllowEdit = False
            End With
            ' The source is set to Nothing first so the grid rebinds, even when the new view
            ' belongs to the same table.
            Me.dgvCurrency.DataSource = Nothing
            Me.dgvCurrency.DataSource = dvw

            Dim CurrName As String = ""
            ' The label takes the Name of the first row of the checked-branch dataset, even when
            ' the unchecked branch filled the grid. When there are no rows, the label keeps its
            ' earlier text.
            If mdsExchangeRatesHistory.Tables("tblCurrencyExchangeRatesHistory").Rows.Count <> 0 Then
                CurrName = mdsExchangeRatesHistory.Tables("tblCurrencyExchangeRatesHistory").Rows(0).Item("Name").ToString
            Else
                CurrName = ""
            End If
            If CurrName <> "" Then
                lblGBPto.Text = CurrName + " to 1 GBP(£)"
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try

            'Call this procedure to make the gridstyle duplicated from main datagrid and added  our owncolumn style
            mCommon.GridStyling(Me.dgvCurrency)
            With Me.dgvCurrency
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With


            ' Adding Columns to the datagrid
            With Me.dgvCurrency.Columns
                ' Clearing the columns first stops a second call from adding duplicate columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Value Of 1 GBP (" & ChrW(163) & ")", "Rate", 80, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Updated By", "UserName", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Updated Date", "UpdatedDate", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch exp As Exception
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
