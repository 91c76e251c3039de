Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Adds a customer from a connection wizard's customer search that found nobody (EE, MVNO and NEW
''' wizards): the customer screen for a new customer, with the surname and post code that were
''' searched for already filled in. Once saved, the customer (its sale row, credit terms checked
''' when CheckCreditTerms is set) goes to the wizard as its SaleCustomer.
''' </summary>
Public Class frmCustomerAdd
    Inherits Calritro.View.Customer.frmCustomer

    Public Property LastName As String = ""
    Public Property PostCode As String = ""
    Public Property SalesPersonID As Integer
    Public Property CheckCreditTerms As Boolean
    ''' <summary>Kept for the callers; a wizard adds a personal customer only.</summary>
    Public Property EnableAddPersonalAndB2BCustomers As Boolean

    Private Sub frmCustomerAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim found() As Control = Me.Controls.Find("UcCustomerPanel1", True)
        If found.Length = 0 Then Exit Sub
        Dim oPanel As Calritro.View.UserControls.ucCustomerPanel = CType(found(0), Calritro.View.UserControls.ucCustomerPanel)
        If LastName <> "" Then oPanel.LastName = LastName
        If PostCode <> "" Then oPanel.PostCode = PostCode
    End Sub

    Private Sub frmCustomerAdd_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK OrElse CustomerDataRow Is Nothing Then Exit Sub
        Dim oOwner As Object = If(CalritroOwner IsNot Nothing, CalritroOwner, SalestarOwner)
        If oOwner Is Nothing Then Exit Sub
        Dim drCustomer As DataRow = CustomerDataRow
        Dim dsCustomer As DataSet = Common.oWS.CustomerSearchSaleForID(CustomerID, CheckCreditTerms, cSession.DealerCode)
        If dsCustomer IsNot Nothing AndAlso dsCustomer.Tables.Contains("tblCustomerSearch") AndAlso dsCustomer.Tables("tblCustomerSearch").Rows.Count > 0 Then
            drCustomer = dsCustomer.Tables("tblCustomerSearch").Rows(0)
        End If
        CallByName(oOwner, "SaleCustomer", CallType.Let, drCustomer)
    End Sub

End Class
