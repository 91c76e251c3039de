' Looks up a product's retail price, commission, cash back and cost through the web service,
' scoped by the session's country, site and dealer, and passes them back through ByRef arguments
' with a success flag; an enum lists the consumer return choices.
Imports Calritro.View.Common

Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

    Private Enum enumReturnOption As Short

        ItemReturnNew = 1
        ItemExchangeNew = 2
        ConnectionDisconnection = 3
        ItemReturnExisting = 4
        ItemExchangeExisting = 5
        ''' <summary>
        ''' This alias has the value 3, so Disconnect and ConnectionDisconnection compare equal.
        ''' </summary>
        Disconnect = ConnectionDisconnection

    End Enum

    Public Shared Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, _
                                                             Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, _
                                                             Optional ByRef dCashBack As Decimal = 0, Optional ByRef dCost As Decimal = 0) As Boolean
        Try
            Dim dsProductPriceCommision As DataSet
            Dim dtProductPriceCommission As DataTable
            Dim drProductPriceCommission As DataRow

            dsProductPriceCommision = Common.oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            dtProductPriceCommission = dsProductPriceCommision.Tables("tblProductPriceCommissionCashBack")
            ' With no rows, the function reaches End Function and returns False, leaving the ByRef
            ' arguments as the caller passed them.
            If dtProductPriceCommission.Rows.Count > 0 Then
                drProductPriceCommission = dtProductPriceCommission.Rows(0)
                dPrice = drProductPriceCommission("RetailPrice")

                'Country commission, falling back to category commission
                dCommission = IIf(IsDBNull(drProductPriceCommission("CountryCommission")), _
                                                                    IIf(IsDBNull(drProductPriceCommission("CategoryCommission")), 0, drProductPriceCommission("CategoryCommission")), _
                                                                    drProductPriceCommission("CountryCommission"))

                ' A null CashBack becomes 0, just as the commission above does: a null
                ' CountryCommission with a CategoryCommission of 5 gives 5, and both null gives 0.
                dCashBack = IIf(IsDBNull(drProductPriceCommission("CashBack")), 0, drProductPriceCommission("CashBack"))
                dCost = drProductPriceCommission("CostPrice")
                Return True
            End If
        Catch ex As Exception
            ' Any failure, such as a missing table or a null price or cost, returns False, and
            ' outputs assigned before the failure keep their new values.
            Return False
        End Try
    End Function


End Class
