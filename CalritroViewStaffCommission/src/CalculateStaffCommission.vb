' Sends the sale-order detail and connection-component tables, sale date and update flag to the
' commission web service, and returns the staff commission it calculates. Callers fill the public
' fields before calling.
Imports Calritro.View.Common

Public Class CalculateStaffCommission
    Public dtSaleOrderDetail As DataTable
    Public dtConnectionComponent As DataTable
    Public bUpdateDataTable As Boolean
    Public SaleDate As Date
    Public Com As New cCommon

    Sub New()
        Calritro.View.Common.Common.SetBusinessServiceURL(1)
    End Sub

#Region "Functions"
    Public Function CalculateSaleOrderStaffCommission()
        ' Stays 0 if the call throws, so 0 can mean either no commission or a failure that was
        ' already shown in the message box.
        Dim Ret As Decimal = 0
        Try
            Dim Auth As New wsCommission.Authentication
            Auth.UserName = Com.Username
            Auth.Password = Com.Password
            Auth.DealerCode = Com.DealerCode
            Ret = Calritro.View.Common.Common.oWsCommission.CalculateSaleOrderStaffCommission(dtSaleOrderDetail, dtConnectionComponent, SaleDate, bUpdateDataTable, Auth)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Ret
    End Function
#End Region
End Class
