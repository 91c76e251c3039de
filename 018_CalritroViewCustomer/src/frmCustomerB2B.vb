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

    ''' <summary>An address edited in frmAddress, shown in the customer's current address.</summary>
    Public WriteOnly Property AddressRow() As DataRow
        Set(ByVal value As DataRow)
            If value Is Nothing Then Exit Property
            With UcCustomerPanel1
                .PostCode = Field(value, "PostCode")
                .HouseName = Field(value, "HouseName")
                .AddressLine1 = Field(value, "AddressLine1")
                .AddressLine2 = Field(value, "AddressLine2")
                .AddressLine3 = Field(value, "AddressLine3")
                .AddressLine4 = Field(value, "AddressLine4")
                .City = Field(value, "City")
                .State = Field(value, "State")
            End With
        End Set
    End Property

    Private Shared Function Field(ByVal dr As DataRow, ByVal sColumn As String) As String
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return ""
        Return dr(sColumn).ToString()
    End Function

    ''' <summary>Set when a connection of the customer changed (frmConnectionDisconnection): the
    ''' customer's opportunities are read again.</summary>
    Public WriteOnly Property RefreshConnectionDetail() As Boolean
        Set(ByVal value As Boolean)
            mbRefreshConnectionDetail = value
            If value Then LoadOpportunities()
        End Set
    End Property

    Private Sub LoadOpportunities()
        If CustomerID <= 0 Then Exit Sub
        Dim ds As DataSet = Common.oWS.CustomerOpportunitySelect(CustomerID, "", "", 0, 0, 0, cSession.DealerCode)
        dgvOpportunities.DataSource = If(ds Is Nothing OrElse ds.Tables.Count = 0, Nothing, ds.Tables(0))
    End Sub

    Private Sub frmCustomerB2B_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Business Customer"
            LoadOpportunities()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
