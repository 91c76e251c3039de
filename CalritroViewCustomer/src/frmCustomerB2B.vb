Imports Calritro.View.Common

''' <summary>
''' A business customer, opened where the web application does not serve it
''' (mCommon.OpenB2BCustomerFromWebApplication): the customer form with the customer's
''' opportunities. The constructor reports in bIsValid whether the customer could be read.
''' </summary>
Public Class frmCustomerB2B

    Private mbRefreshConnectionDetail As Boolean

    Public Sub New(ByVal iCustomerID As Integer, ByRef bIsValid As Boolean)
        MyBase.New()
        InitializeComponent()
        CustomerID = iCustomerID
        If iCustomerID > 0 Then
            Try
                Dim tblCustomer As DataTable = Common.oWS.CustomerListForSale(iCustomerID, cSession.DealerCode).Tables("tblCustomerSearch")
                bIsValid = tblCustomer IsNot Nothing AndAlso tblCustomer.Rows.Count > 0
                If bIsValid Then CustomerDataRow = tblCustomer.Rows(0)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bIsValid = False
            End Try
        End If
    End Sub

    ''' <summary>Set when a connection of the customer changed (frmConnectionDisconnection): the
    ''' customer's opportunities are read again.</summary>
    Public WriteOnly Property RefreshConnectionDetail() As Boolean
        Set(ByVal value As Boolean)
            mbRefreshConnectionDetail = value
            If value Then LoadOpportunities()
        End Set
    End Property

    Private Sub frmCustomerB2B_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Business Customer"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
