''' <summary>
''' The customer search bar of the connection wizards: surname, post code and mobile number, with
''' a search button (btnOK, raises CustomerSearch) and a new-customer button (btnAdd, raises
''' NewCustomer). The wizard runs the search with the values it reads back.
''' </summary>
Public Class ucCustomerSearch

    Public Event CustomerSearch As EventHandler
    Public Event NewCustomer As EventHandler

    Public Property Surname() As String
        Get
            Return txtSurname.Text.Trim
        End Get
        Set(ByVal value As String)
            txtSurname.Text = value
        End Set
    End Property

    Public Property PostCode() As String
        Get
            Return txtPostCode.Text.Trim
        End Get
        Set(ByVal value As String)
            txtPostCode.Text = value
        End Set
    End Property

    Public Property MobileNo() As String
        Get
            Return txtMobileNo.Text.Trim
        End Get
        Set(ByVal value As String)
            txtMobileNo.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        RaiseEvent CustomerSearch(Me, e)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        RaiseEvent NewCustomer(Me, e)
    End Sub

    ''' <summary>
    ''' Enter in any of the boxes searches.
    ''' </summary>
    Private Sub SearchBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSurname.KeyDown, txtPostCode.KeyDown, txtMobileNo.KeyDown
        If e.KeyCode = Keys.Enter AndAlso btnOK.Enabled Then
            e.SuppressKeyPress = True
            RaiseEvent CustomerSearch(Me, e)
        End If
    End Sub

End Class
