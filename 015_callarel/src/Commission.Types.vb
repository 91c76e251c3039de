''' <summary>
''' Commission enumerations the reconciliation screens name through cEnum.
''' </summary>
Public Class cEnum

    ''' <summary>
    ''' A connection's reconciliation status from its commission due against paid (as
    ''' frmCommissionPayment sets it): paid less than due, more than due, or all that was due.
    ''' </summary>
    Public Enum eReconcilationStatus As Integer
        PartPayment = 3
        OverPayment = 4
        FullPayment = 5
    End Enum

End Class

''' <summary>
''' The price and commission history kinds of wsMain.ProductPriceHistoryList (its TypeID): the
''' commission of a product category (frmProductPrice passes 2 for one product).
''' </summary>
Public Enum ProductPriceCategoryType As Short
    Commission = 1
End Enum

''' <summary>
''' Who asks wsMain.CallConnectionCommissionCalculation to recalculate connection commission (its
''' CallingBy): a category's commission; the price set-up passes 2 for a product and 3 for a
''' handset and tariff.
''' </summary>
Public Enum ProvisionLogicEnum As Integer
    CommissionCalculator = 1
End Enum

''' <summary>
''' The business constants the adjustment screen names: cash is payment method 1.
''' </summary>
Public Module mBLL
    Public Const CashPaymentMethodID As Integer = 1
End Module

''' <summary>
''' The account-code lists wsMain.AccountCodeSelect filters by (its account type, as text):
''' the debtors' accounts.
''' </summary>
Public Enum enumAccTypeComboFromTable As Integer
    vwDebtors = 2
End Enum
