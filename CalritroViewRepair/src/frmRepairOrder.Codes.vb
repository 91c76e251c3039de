Option Compare Text

''' <summary>
''' Codes of the server's tables that the repair order screen (frmRepairOrder) compares with and
''' writes, under one name each. RepairChargeType is a repair order charge's TypeID: 1 the item's
''' repair cost (in-house or external; the pieces also name it ROCharges_RepairCost_1), the others
''' the charges added from the repair charge products. ProductType is tblProduct.ProductTypeID as
''' callarel's mCommon.ProductType numbers it (2 a connection), with the repair screen's own types
''' after its numbers.
''' </summary>
Public Class Enums

    Public Enum RepairChargeType
        Repair_Charge = 1
        Charges = 4
        Labour_Charge = 6
        SimUnlocking_Charge = 7
    End Enum

    Public Enum ProductType
        ConnectionProduct = 2
        DoubleConnectionProduct = 7
        RepairCharge = 8
    End Enum

    ''' <summary>Employee functions of the repair screens that the pieces name by their number.</summary>
    Public Enum SecurityRights
        SaleORNonSale_SearchCustomersOtherThanTheAssigned_328 = 328
        RepairsBookIn_AllowEditTrackableItem_333 = 333
    End Enum
End Class
