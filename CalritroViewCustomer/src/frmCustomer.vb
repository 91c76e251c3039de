Imports Calritro.View.Common

''' <summary>
''' Shows a customer in the customer panel (005) for editing and saves it through the panel and the
''' services. The callers give CustomerID and, where they hold it, the customer's search row; with
''' neither the form starts a new customer. Once saved, CustomerID and CustomerDataRow hold the
''' saved customer and the dialog returns OK.
''' </summary>
Public Class frmCustomer

    ''' <summary>The account stop's history note dialog (frmDealerHistoryNote) sets Note on OK and
    ''' bCancelOnStop on Cancel.</summary>
    Public bCancelOnStop As Boolean = False
    Public Property Note As String

    Private miCustomerID As Integer
    Private mdrCustomer As DataRow
    Private miFocusTab As Integer = -1
    Private miSelectedInvoiceID As Integer

    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    ''' <summary>The customer's search row (tblCustomerSearch), as the sale forms hold it.</summary>
    Public Property CustomerDataRow() As DataRow
        Get
            Return mdrCustomer
        End Get
        Set(ByVal value As DataRow)
            mdrCustomer = value
        End Set
    End Property

    Public Property CustomerMandetoryValidationLevel As mCommon.CustomerFieldValidationLevel = mCommon.CustomerFieldValidationLevel.NonConnection

    ''' <summary>The lead the customer is made from (frmCallView), with its references.</summary>
    Public Property LeadID As Integer
    Public Property LeadReferences As String

    ''' <summary>The call a customer call screen passes on (phone number, notes, call result ...).</summary>
    Public Property NewActivity As String()

    ''' <summary>The tab to open on (0 = the customer's details).</summary>
    Public WriteOnly Property FocusTab() As Integer
        Set(ByVal value As Integer)
            miFocusTab = value
        End Set
    End Property

    ''' <summary>The invoice the accounts tab is opened on.</summary>
    Public WriteOnly Property SelectedInvoiceID(ByVal bCreditNote As Boolean) As Integer
        Set(ByVal value As Integer)
            miSelectedInvoiceID = value
            miFocusTab = tcCustomer.TabPages.IndexOf(tpAccount)
        End Set
    End Property

    Private Sub frmCustomer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If mdrCustomer Is Nothing AndAlso miCustomerID > 0 Then
                Dim tblCustomer As DataTable = Common.oWS.CustomerListForSale(miCustomerID, cSession.DealerCode).Tables("tblCustomerSearch")
                If tblCustomer IsNot Nothing AndAlso tblCustomer.Rows.Count > 0 Then mdrCustomer = tblCustomer.Rows(0)
            End If
            If mdrCustomer Is Nothing Then
                UcCustomerPanel1.CreateNewcustomer()
                Me.Text = "New Customer"
            Else
                UcCustomerPanel1.SetCustomer(mdrCustomer)
                miCustomerID = UcCustomerPanel1.CustomerID
            End If
            LoadOpportunities()
            If miFocusTab >= 0 AndAlso miFocusTab < tcCustomer.TabPages.Count Then tcCustomer.SelectedIndex = miFocusTab
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves the customer through the panel once its mandatory fields are given (as the wizards
    ''' check them before they save). True when saved: CustomerID and CustomerDataRow then hold the
    ''' saved customer.
    ''' </summary>
    Public Function SaveCustomer() As Boolean
        If Not UcCustomerPanel1.ValidateCustomerBeforeSave() Then Return False
        If Not UcCustomerPanel1.UpdateCustomer(False) Then Return False
        miCustomerID = UcCustomerPanel1.CustomerID
        mdrCustomer = UcCustomerPanel1.CustomerRow
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If SaveCustomer() Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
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

    ''' <summary>The customer's opportunities (frmCustomerOpportunities opens the selected one).</summary>
    Protected Sub LoadOpportunities()
        If miCustomerID <= 0 Then Exit Sub
        Dim ds As DataSet = Common.oWS.CustomerOpportunitySelect(miCustomerID, "", "", 0, 0, 0, cSession.DealerCode)
        dgvOpportunities.DataSource = If(ds Is Nothing OrElse ds.Tables.Count = 0, Nothing, ds.Tables(0))
    End Sub

End Class
