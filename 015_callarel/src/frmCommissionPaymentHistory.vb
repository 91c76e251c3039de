' Shows the commission payment history for one connection, optionally narrowed to one component,
' using IDs that the caller sets through the properties before the form loads. On load it reads
' connection details to fill the header labels. It then fetches the payment history from the web
' service and binds its two tables to the details grid and the dealer grid. Each step catches its
' own errors and shows them in a message box, so a header failure does not stop the history from
' loading. Option Compare Text makes string comparisons here, such as the channel name check,
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Public Class frmCommissionPaymentHistory
    Inherits frmBase
    ''' <summary>
    ''' Backing fields read by Load, so both must be set before the form is shown.
    ''' </summary>
    Private miConnectionID As Integer
    ''' <summary>
    ''' Zero means no component was chosen, which hides the component label in LoadHeader.
    ''' </summary>
    Private miConnectionComponentID As Integer
    ''' <summary>
    ''' Left as Nothing by LoadDetails when the service call fails, which Load checks before
    ''' binding.
    ''' </summary>
    Private mdsHistory As DataSet
    Private mdsConnectionDetail As DataSet
    Public Property ConnectionID() As Integer
        Get
            Return miConnectionID
        End Get
        Set(ByVal value As Integer)
            miConnectionID = value
        End Set
    End Property
    Public Property ConnectionComponentID() As Integer
        Get
            Return miConnectionComponentID
        End Get
        Set(ByVal value As Integer)
            miConnectionComponentID = value
        End Set
    End Property
    Private Sub frmCommissionPaymentHistory_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            LoadHeader()
            LoadDetails()
            ' Nothing only when the fetch threw an error; an empty result still gets bound.
            If mdsHistory IsNot Nothing Then
                BindDetails()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadDetails()
        Try
            mdsHistory = New DataSet
            ' The returned dataset must contain both tblCommissionPaymentHistory and
            ' tblCommissionPaymentHistory1, because BindDetails binds each by name.
            mdsHistory.Merge(Common.oWS.CommissionPaymentHistory(miConnectionID, miConnectionComponentID, cSession.DealerCode))
        Catch ex As Exception
            mdsHistory = Nothing
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindDetails()
        Try
            '_________________________________________________________________________
            '   General Initialization
            '_________________________________________________________________________
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' Only the columns added below are shown, even if the table has more.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvDetails.Columns
                ' Clearing first stops a repeated bind from adding duplicate columns.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Statement Reference", "StatementReference", 200, , True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Statement Date", "StatementDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Payment Date", "PaymentDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                ' The format shows at least one integer digit and two decimals after the session
                ' currency symbol, so a value of 1234.5 shows as 1234.50.
                .Add(mCommon.AddDataGridViewColumn("Amount", "PaymentAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))

            End With

            ' A missing table raises an error that the Catch reports, and the dealer grid setup
            ' below is then skipped.
            dgvDetails.DataSource = mdsHistory.Tables("tblCommissionPaymentHistory").DefaultView


            '_________________________________________________________________________
            '   Dealer
            '_________________________________________________________________________
            mCommon.GridStyling(dgvDealer)
            dgvDealer.AllowUserToAddRows = False
            dgvDealer.AllowUserToDeleteRows = False
            dgvDealer.AutoGenerateColumns = False
            dgvDealer.MultiSelect = False
            dgvDealer.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDealer.AllowUserToResizeColumns = True
            dgvDealer.RowHeadersWidth = 22
            dgvDealer.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvDealer.Columns
                .Clear()

                ' The second table holds the dealer's self-bill lines, with BillingDate shown as
                ' the payment date and Commission shown as the amount.
                .Add(mCommon.AddDataGridViewColumn("Self Bill Reference", "SelfBillReferance", 200, , True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Payment Date", "BillingDate", 150, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Amount", "Commission", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))

            End With
            dgvDealer.DataSource = mdsHistory.Tables("tblCommissionPaymentHistory1").DefaultView


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadHeader()
        Try
            Dim mdtHeader As DataTable
            Dim mdrHeader() As DataRow
            Dim msConnection As String = ""
            Dim msProductName As String = ""
            Dim msComponentName As String = ""
            mdsConnectionDetail = New DataSet
            mdsConnectionDetail.Merge(Common.oWS.ReconciliationConnectionList(miConnectionID, cSession.DealerCode))
            ' Assumes at least one connection row. An empty table throws, and the Catch leaves
            ' both labels unset.
            msConnection = CType(mdsConnectionDetail.Tables("tblConnection").Rows(0).Item("PhoneNumber"), String)

            ' Under Option Compare Text, "distribution" in any letter case also makes GroupBox3
            ' visible.
            If mdsConnectionDetail.Tables("tblConnection").Rows(0).Item("channelName") = "Distribution" Then
                GroupBox3.Visible = True

            Else
                GroupBox3.Visible = False

            End If
            mdtHeader = mdsConnectionDetail.Tables("tblConnection1")
            '______________________________________________________________________________________________________________________________
            '               Mobile & Internet Services Connection Products 
            '              Tv & LandLine Products
            '______________________________________________________________________________________________________________________________
            mdrHeader = mdtHeader.Select("ProductTypeID = 2")
            ' A product with type 2 is preferred and type 3 is the fallback, using the first match
            ' of each. If neither exists, the name stays empty and the label ends with "; ".
            If mdrHeader.Length <> 0 Then
                msProductName = CType(mdrHeader(0).Item("ProductName"), String)
            Else
                mdrHeader = mdtHeader.Select("ProductTypeID = 3")
                If mdrHeader.Length <> 0 Then
                    msProductName = CType(mdrHeader(0).Item("ProductName"), String)

                End If
            End If
            lblConnection.Text = Calritro.View.Common.mCommon.TranslateText("Connection", "") & ": " & msConnection & "; " & msProductName
            ' With no component chosen, only the connection label is shown.
            If miConnectionComponentID = 0 Then
                lblConnectionComponent.Visible = False
            Else
                ' If no row matches the component ID, the name stays empty and the label shows
                ' only the translated prefix.
                If mdtHeader.Select("ConnectionComponentID=" & miConnectionComponentID).Length > 0 Then
                    msComponentName = CType(mdtHeader.Select("ConnectionComponentID=" & miConnectionComponentID)(0).Item("ProductName"), String)
                End If
                lblConnectionComponent.Text = Calritro.View.Common.mCommon.TranslateText("Connection Component", "") & ": " & msComponentName
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
