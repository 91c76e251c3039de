''' <summary>
''' A form that holds a customer row and its address table; assigning SaleCustomer stores the row,
''' hands it to the inherited CustomerDataRow, shows the customer's name and calls
''' CustomerConnectionSelect. The search button opens a modal frmCustomerSearch owned by this form.
''' </summary>
Public Class frmInheritedUpgradeEligibility

#Region "Variable Declarations"
    Private dtAddressList As DataTable
    Private drSaleCustomer As DataRow
    Private iCustomerID As Integer
#End Region

#Region "Property"
    Public WriteOnly Property CustomerAddressList() As DataTable
        Set(ByVal value As DataTable)
            dtAddressList = value
        End Set
    End Property
    Public Property SaleCustomer() As DataRow
        Get
            Return drSaleCustomer
        End Get
        Set(ByVal value As DataRow)
            drSaleCustomer = value
            ' The field is set before SetCustomer runs, because SetCustomer reads it.
            CustomerDataRow = value
            Call SetCustomer()
        End Set
    End Property
#End Region

#Region "Functions"
    Private Sub SetCustomer()
        If drSaleCustomer Is Nothing Then
            Exit Sub
        End If
        Try
            ' A DBNull or non-numeric ID fails the Integer conversion, and the exception reaches
            ' the setter's caller.
            iCustomerID = drSaleCustomer.Item("CustomerID")
            ' Appending "" shows a DBNull name as an empty string.
            txtCustomerName.Text = drSaleCustomer.Item("CustomerDispayName") & ""
            Call CustomerConnectionSelect()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    Private Sub frmInheritedUpgradeEligibility_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Width = 770
        Height = 415
        Text = "upgrade eligibility status"
    End Sub
    Protected Overrides Sub btnCustomerSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmSearch As New frmCustomerSearch
        frmSearch.SalestarOwner = Me
        frmSearch.StartPosition = FormStartPosition.CenterParent
        frmSearch.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmSearch.Dispose()
    End Sub
End Class
