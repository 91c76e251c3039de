' Shows the prices a product was sold at, for one customer or for every customer, in a read-only
' grid. The constructor takes a product ID and a sale-order row, and keeps the row's CustomerID as
' the default filter. It also fills the product, selling price and margin labels from cached
' product and price rows, using the customer's price type. Load binds the grid to the web
' service's history and then builds its columns. Ticking the checkbox rebinds the grid for all
' customers, and clearing it goes back to the sale-order customer. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' This windows form will allow user to view the different prices issued to the customers
''' </summary>
Public Class frmPriceHistory

#Region "Variables"

    Dim drSO As DataRow
    Dim ProductID As Integer
    ''' <summary>
    ''' Holds the sale order's CustomerID and is the filter restored when the checkbox is cleared.
    ''' </summary>
    Dim DealerID As Integer

#End Region

#Region "Functions and Subroutines"

    ''' <summary>
    ''' This subroutine will create all grid columns
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsReadOnly As Boolean = False)
        Try
            GridStyling(dgvPriceHistory)
            With dgvPriceHistory
                ' Stops the bound table from adding its own columns, so only the columns defined
                ' below appear.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToAddRows = False
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        ' A separate Try lets the columns still be built if styling the grid fails.
        Try
            With dgvPriceHistory.Columns
                ' Clearing first keeps repeated calls from adding duplicate columns.
                .Clear()
                .Add(AddDataGridViewColumn("Order Reference", "SaleOrderRef", 75, DataGridViewContentAlignment.MiddleRight, IsReadOnly, GridColumnType.TextColumn))
                ' Date is always read-only, whatever IsReadOnly is.
                .Add(AddDataGridViewColumn("Date", "InvoiceDate", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(AddDataGridViewColumn("Customer", "Customer", 260, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sales Person", "SalePerson", 160, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, GridColumnType.TextColumn))
                ' The quoted '%' is a literal suffix and does not scale the value, so 12.5 shows
                ' as 12.50%.
                .Add(AddDataGridViewColumn("Margin", "Margin", 60, DataGridViewContentAlignment.MiddleRight, IsReadOnly, GridColumnType.TextColumn, "#0.00'%'"))
                .Add(AddDataGridViewColumn("Price", "Price", 75, DataGridViewContentAlignment.MiddleRight, IsReadOnly, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                .Add(AddDataGridViewColumn("Type", "Type", 40, DataGridViewContentAlignment.MiddleCenter, IsReadOnly, GridColumnType.TextColumn))
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This subroutine will show the customer/s who recently bought the product. If dealer ID is 0 all customers received the price will be shown
    ''' </summary>
    Private Sub ShowDetailsinGrid(Optional ByVal iDealerID As Integer = 0)
        Dim dsItems As DataSet = oWS.ListPriceHistory(ProductID, iDealerID, cSession.DealerCode)
        ' The grid binds through the table's DefaultView, so this sort sets the row order the grid
        ' shows.
        dsItems.Tables(0).DefaultView.Sort = "Customer"
        dgvPriceHistory.DataSource = dsItems.Tables(0)
    End Sub

#End Region

#Region "Events"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmPriceHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The data is bound first and the columns are built afterwards, both read-only.
        ShowDetailsinGrid(DealerID)
        CreateGridColumnStyle(True)
    End Sub

    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        If chkSelect.Checked Then
            ShowDetailsinGrid(0)
        Else
            ' Clearing the checkbox goes back to the sale-order customer.
            ShowDetailsinGrid(DealerID)
        End If
    End Sub

#End Region

#Region "Constructor"

    Public Sub New(ByRef iProductID As Integer, ByRef drSaleOrder As DataRow)

        ' This call is required by the designer.
        InitializeComponent()
        drSO = drSaleOrder
        ProductID = iProductID
        ' Converted implicitly from the row's object value.
        DealerID = drSO("CustomerID")

        Dim dsCustomer As DataSet = oWS.CustomerList(drSO("CustomerID"), cSession.DealerCode)
        Dim dRProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)
        Dim dRPrice() As DataRow = cSession.dsCache.Tables("tblProductPrice").Select("ProductID = " & iProductID)

        ' The product name is shown only when both a product row and a price row exist.
        If dRProduct.Length > 0 And dRPrice.Length > 0 Then
            lblProduct.Text = dRProduct(0)("Name").ToString
        End If


        If dRPrice.Length > 0 AndAlso dsCustomer.Tables(0) IsNot Nothing AndAlso dsCustomer.Tables(0).Rows.Count > 0 Then

            ' Price type 2 uses the standard dealer price and price type 3 uses the special price.
            ' Any other type leaves both labels unchanged.
            If dsCustomer.Tables(0).Rows(0)("PriceTypeID") = 2 Then
                lblSellingPrice.Text = Format(Math.Round(CDec(dRPrice(0)("DealerStandardPrice")), 2), cSession.CurrencySymbol & "#0.00")
                ' Margin is (price − cost) / price × 100. For example, a price of 50 and a cost of
                ' 40 gives 20.00%. A zero price shows "0" with no percent sign, which avoids
                ' dividing by zero.
                lblMargin.Text = IIf(dRPrice(0)("DealerStandardPrice") = 0, 0, Format(((Val(dRPrice(0)("DealerStandardPrice")) - Val(dRProduct(0)("CostPrice"))) / Val(dRPrice(0)("DealerStandardPrice"))) * 100, "#0.00") & "%")
            ElseIf dsCustomer.Tables(0).Rows(0)("PriceTypeID") = 3 Then
                lblSellingPrice.Text = Format(Math.Round(CDec(dRPrice(0)("DealerSpecialPrice")), 2), cSession.CurrencySymbol & "#0.00")
                lblMargin.Text = IIf(dRPrice(0)("DealerSpecialPrice") = 0, 0, Format(((Val(dRPrice(0)("DealerSpecialPrice")) - Val(dRProduct(0)("CostPrice"))) / Val(dRPrice(0)("DealerSpecialPrice"))) * 100, "#0.00") & "%")
            End If
        End If

        ' The all-customers checkbox is shown only when this right check returns True for the
        ' logged-in employee.
        If frmUserRightsValidate.VerifyUserRight(1076, 2, cSession.LogedInEmployeeID) = True Then
            chkSelect.Visible = True
        Else
            chkSelect.Visible = False
        End If

    End Sub

#End Region

End Class
