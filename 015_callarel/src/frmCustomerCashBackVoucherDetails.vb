' Shows a customer's cash-back voucher payments in a read-only grid. When the form loads, it first
' defines the Date, Comment and Amount columns, then asks the web service for the list for
' ConnectionComponentID and the session dealer code, and binds the first returned table. Any
' exception in either step is shown in a message box instead of being raised.
Imports Calritro.View.UserControls
Imports Calritro.View.Common
Imports System.Web.Services

Public Class frmCustomerCashBackVoucherDetails

    ''' <summary>
    ''' Starts at 0 and is read only when the form loads, so the caller must set
    ''' ConnectionComponentID before the form is shown.
    ''' </summary>
    Private iConnectionComponentID As Integer = 0

    Public Property ConnectionComponentID() As Integer
        Get
            Return iConnectionComponentID
        End Get
        Set(ByVal value As Integer)
            iConnectionComponentID = value
        End Set
    End Property

    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvVoucherDetails)
            dgvVoucherDetails.AllowUserToAddRows = False
            ' With auto-generation off, only the three columns added below appear, whatever other
            ' fields the returned table has.
            dgvVoucherDetails.AutoGenerateColumns = False
            dgvVoucherDetails.EnableHeadersVisualStyles = False
            dgvVoucherDetails.ScrollBars = Windows.Forms.ScrollBars.Both
            dgvVoucherDetails.RowHeadersVisible = True
            dgvVoucherDetails.MultiSelect = False
            dgvVoucherDetails.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            dgvVoucherDetails.Columns.Add(AddDataGridViewColumn("Date", "PaidDate", 130, DataGridViewContentAlignment.MiddleLeft, _
                    True, GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", _
                    DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvVoucherDetails.Columns.Add(AddDataGridViewColumn("Comment", "Comment", 120, DataGridViewContentAlignment.MiddleLeft, _
                     True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                     DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' The pattern puts the session currency symbol before a two-decimal number, so 12.5
            ' reads as the symbol followed by 12.50.
            dgvVoucherDetails.Columns.Add(AddDataGridViewColumn("Amount", "Amount", 100, DataGridViewContentAlignment.MiddleRight, _
                   True, GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00", Nothing, Nothing, "", "", _
                   DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmCustomerCashBackVoucherDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Columns are built before binding because auto-generation is off, so a table bound to
            ' a grid without them would show nothing.
            Call CreateGridColumnStyle()

            Dim dsCustCashBackVoucherDetail As DataSet = Common.oWS.CustomerCashBackVoucherDetailList(iConnectionComponentID, cSession.DealerCode)

            ' A Nothing result or one with no tables leaves the grid empty but still showing its
            ' headers, with no message.
            If Not dsCustCashBackVoucherDetail Is Nothing AndAlso dsCustCashBackVoucherDetail.Tables.Count > 0 Then
                dgvVoucherDetails.DataSource = dsCustCashBackVoucherDetail.Tables(0)
            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
End Class
