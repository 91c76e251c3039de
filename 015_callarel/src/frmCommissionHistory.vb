' Shows a read-only grid of price and commission history, fetched once by a service call when the
' form loads. Callers set the public properties first, because Load reads them only at that
' moment. Load builds the title from the most specific name that was supplied. It then passes the
' IDs, the type and the combination flag, together with the session's country, site and dealer, to
' ProductPriceHistoryList.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The price and commission history of a product category, a product or a handset and tariff
''' combination (wsMain.ProductPriceHistoryList), as frmCategoryCommission, frmProductPrice and
''' frmPriceSetup open it: set the properties, then show it.
''' </summary>
Public Class frmCommissionHistory
    Inherits frmBase

    ''' <summary>
    ''' The table shown when the result contains it; otherwise the first table of the result is
    ''' shown.
    ''' </summary>
    Private Const strHistoryTable As String = "tblProductPriceHistory"

    ''' <summary>
    ''' Passed as it stands to the service as the supplier argument.
    ''' </summary>
    Public Property SuppilerID() As Integer
    ''' <summary>The category, or the product when TypeID is a product's.</summary>
    Public Property CategoryID() As Integer
    Public Property TypeID() As Short
    Public Property ProductCategoryName() As String = ""
    Public Property ProductName() As String = ""
    Public Property sHandSetTariffName() As String = ""
    Public Property IsCombination() As Boolean
    Public Property HandSetID() As Integer
    Public Property TariffID() As Integer
    Public Property iSelectedOptionID() As Integer

    Friend WithEvents lblTitle As New Label
    Friend WithEvents dgvHistory As New DataGridView
    Friend WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "History"
        Me.ClientSize = New Size(640, 400)
        lblTitle.SetBounds(8, 8, 624, 20)
        lblTitle.Font = New Font(lblTitle.Font, FontStyle.Bold)
        dgvHistory.SetBounds(8, 32, 624, 324)
        dgvHistory.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvHistory.AllowUserToAddRows = False
        dgvHistory.AllowUserToDeleteRows = False
        dgvHistory.ReadOnly = True
        dgvHistory.RowHeadersVisible = False
        btnClose.Text = "Close"
        btnClose.SetBounds(557, 366, 75, 26)
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        ' Escape closes the form through btnClose.
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {lblTitle, dgvHistory, btnClose})
    End Sub

    Private Sub frmCommissionHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The handset and tariff name wins over the product name, and the product name wins
            ' over the category name; an empty string counts as not given.
            If sHandSetTariffName <> "" Then
                lblTitle.Text = sHandSetTariffName
            ElseIf ProductName <> "" Then
                lblTitle.Text = ProductName
            Else
                lblTitle.Text = ProductCategoryName
            End If
            ' Changing the properties after the form has loaded has no effect, because they are
            ' read only here.
            Dim ds As DataSet = Common.oWS.ProductPriceHistoryList(CategoryID, SuppilerID, cSession.LogedInCountryID, cSession.LogedInSiteID, TypeID, HandSetID, TariffID, IsCombination, cSession.DealerCode)
            ' An empty or missing result leaves the grid blank, with no message.
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                dgvHistory.DataSource = If(ds.Tables.Contains(strHistoryTable), ds.Tables(strHistoryTable), ds.Tables(0))
                For Each col As DataGridViewColumn In dgvHistory.Columns
                    ' String.EndsWith compares case-sensitively here, since Option Compare Text
                    ' does not affect it. So "SupplierID" is hidden but a column named "Valid"
                    ' stays visible.
                    If col.Name.EndsWith("ID") Then col.Visible = False
                Next
            End If
        Catch ex As Exception
            ' On a failure, the title is already set and the grid stays empty.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
