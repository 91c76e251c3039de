' Declares the constants and form-level state of a partial form class deriving from frmBase: order
' references and IDs, invoice ID, money totals, a saved flag and a dataset.
#Region " --- Namespace "

Imports Calritro.View.Common
Imports Calritro.BusinessEntities
Imports Calritro.PDFGenarator
#End Region

Partial Public Class frmFulfilmentInvoice
    Inherits frmBase

#Region " -- Constants "

    Private Const strHeaderMainTitle As String = "Main"
    Private Const strHeaderDetailTitle As String = "Advanced"

#End Region

#Region " -- Declarations & Properties "
    Dim strFulfilmentOrderRef As String
    Dim miFulfilmentOrderID As Integer
    Dim miSaleOrderIDs As Integer()
    Dim miInvoiceID As Integer
    ''' <summary>
    ''' These four Decimal fields are declared together and each starts at zero until assigned.
    ''' </summary>
    Dim dNetVal, dTax, dDiscount, dGrossVal As Decimal
    Dim bIsSaved As Boolean
    Dim mdsMain As DataSet

#End Region
End Class
