' Declares, inside the retail form, a value type holding the data for one sold product line, and a
' grid button column whose cells come from DataGridViewDisableButtonCell. Option Compare Text
' makes string comparisons and Like in this file ignore case, so "ABC" = "abc" is True.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common.BaseSalestarException
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.ClsConstants
Imports Calritro.View.Utility
Imports System.Runtime.InteropServices
Imports AxWMPLib
Imports WMPLib
Imports Calritro.View.Presenter
Imports System.Web
Imports System.Drawing.Printing
Imports System.ServiceProcess
Imports BarTender

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Create Product Structure"
    ''' <summary>
    ''' Product is a Structure, so assigning it or passing it by value copies every field, and
    ''' changing such a copy leaves the original unchanged.
    ''' </summary>
    Public Structure Product
        ''' <summary>
        ''' An unique Random number to identify this product line in the grid
        ''' </summary>
        ''' <remarks></remarks>
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer 'Added for WarrantyProvider
        Public pCommissionProviderID As Integer
        ''' <summary>
        ''' This field is a DataRow reference, so copies of the structure still point at the same
        ''' row object.
        ''' </summary>
        Public pTrackableFormatNumber As DataRow 'This is the row from the DB having the format number
        Public pCommission As Decimal
        Public pCashBack As Decimal
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer
        Public pMake As String
        Public pModel As String
        Public pDealItemID As Integer
        Public pDealerPrice As Decimal
        Public pNonSaleStaffCommission As Decimal
        Public pCommissionForGP As Decimal
        Public pNonSaleStaffCommissionForGP As Decimal
        Public pCustomerHandsetSubsidyRuleID As Integer
        Public pSubsidyMargin As Decimal
        Public pHandsetSubsidyCommissionForGP As Decimal
        Public pFOCAmountForSale As Decimal
        Public pTaxRate As Decimal
        Public pUpgradePremiumForSale As Decimal
        ''''''''''''''''''ActualCost and UseACtual Cost For Non-Payroll Company.
        Public pActualCost As Decimal
        Public pUseActualCost As Boolean
    End Structure
#End Region

    Public Class DataGridViewDisableButtonColumn
        Inherits DataGridViewButtonColumn

        ''' <summary>
        ''' Setting CellTemplate in the constructor makes the column clone a
        ''' DataGridViewDisableButtonCell, not a plain button cell, for each new row.
        ''' </summary>
        Public Sub New()
            Me.CellTemplate = New DataGridViewDisableButtonCell()
        End Sub
    End Class

End Class
