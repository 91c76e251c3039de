Option Compare Text

''' <summary>
''' The contract wizard of T-Mobile's integrated connections (the retail screen's T-Mobile quick
''' link, and a saved connection of e-business process 13 in the connection list): T-Mobile and
''' Orange are the network EE serves, so it is the EE wizard.
''' </summary>
Public Class frmSaleConnectionWizardTMobile
    Inherits frmSaleConnectionWizardEE

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal iNetwork As Integer, ByVal iConnectionTypeOfSale As Integer, _
                   ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, ByVal iServiceProvider As Integer, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
                   Optional ByVal NewConnection As Boolean = True, Optional ByVal drCustomer As DataRow = Nothing)
        MyBase.New(iNetwork, iConnectionTypeOfSale, dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, _
                   dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, iServiceProvider, bShowMatrix, dtCreditCheckTable, NewConnection, drCustomer)
    End Sub

End Class
