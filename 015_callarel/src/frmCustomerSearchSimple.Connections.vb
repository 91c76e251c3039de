Option Compare Text

''' <summary>
''' What the contract wizards (EE, MVNO, NEW) hand the customer search when they have searched
''' already: the result set and the criteria it came from. With exactly one match they call
''' OnLoad and OnSelectClicked instead of showing the list, so the match goes to the owner at once.
''' </summary>
Partial Public Class frmCustomerSearchSimple

    ''' <summary>A search the caller already ran; its first table is listed.</summary>
    Public WriteOnly Property SearchResult As DataSet
        Set(ByVal value As DataSet)
            mdsResults = value
            dgvResults.DataSource = If(value IsNot Nothing AndAlso value.Tables.Count > 0, value.Tables(0), Nothing)
        End Set
    End Property

    Public WriteOnly Property Postcode As String
        Set(ByVal value As String)
            txtPostCode.Text = value
        End Set
    End Property

    Public WriteOnly Property LastName As String
        Set(ByVal value As String)
            txtName.Text = value
        End Set
    End Property

    Public WriteOnly Property MobileNo As String
        Set(ByVal value As String)
            txtMobile.Text = value
        End Set
    End Property

    ''' <summary>Runs the screen's Load without showing it.</summary>
    Public Overloads Sub OnLoad()
        MyBase.OnLoad(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Select without the list on screen: the current grid row, else the first row of the result
    ''' set, goes to the owner as Select hands it on.
    ''' </summary>
    Public Sub OnSelectClicked()
        If dgvResults.CurrentRow IsNot Nothing Then
            SelectCustomer()
        ElseIf mdsResults IsNot Nothing AndAlso mdsResults.Tables.Count > 0 AndAlso mdsResults.Tables(0).Rows.Count > 0 Then
            Dim drCustomer As DataRow = mdsResults.Tables(0).Rows(0)
            Dim dsCustomer As DataSet = Common.oWS.CustomerSearchSaleForID(CInt(drCustomer("CustomerID")), mbForSale AndAlso CheckCreditTerms, cSession.DealerCode)
            If dsCustomer.Tables.Contains("tblCustomerSearch") AndAlso dsCustomer.Tables("tblCustomerSearch").Rows.Count > 0 Then
                Dim drFound() As DataRow = dsCustomer.Tables("tblCustomerSearch").Select("CustomerID=" & CInt(drCustomer("CustomerID")))
                If drFound.Length > 0 Then drCustomer = drFound(0)
            End If
            HandOn(drCustomer)
            DialogResult = DialogResult.OK
        End If
    End Sub

End Class
