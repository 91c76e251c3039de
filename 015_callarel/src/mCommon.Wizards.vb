Option Compare Text

Partial Public Module mCommon

    ' The user rights and channel the contract wizards (frmSaleConnectionWizardMVNO / Vodafone)
    ' name under mCommon.Enums. The numbers are the ones the other screens check for the same
    ' right: 79 with level 2 shows the gross profit (frmDealsandMatrix.8.vb, frmCustomerHistory.2.vb),
    ' 1026 with level 2 edits the customer's bank details (the NEW wizard's SALES_AMEND_BANK_ACC_DETAILS);
    ' the one marked INVENTED needs the real server's number.
    Partial Public Class Enums
        Public Enum Rights
            DisplayGPOnRetailsales = 79
            BlockEditingOfBankingNumber = 1026
        End Enum

        Public Enum RightLevels
            Allow = 2
        End Enum

        Public Enum Channels
            RETAIL = SaleOrderChannel.Retail
        End Enum

        Public Enum UserRights
            Connections = Rights.DisplayGPOnRetailsales
            EditCustomerBankDetail = Rights.BlockEditingOfBankingNumber
            ''' <summary>INVENTED: showing the customer's earlier proofs (verifying the customer).</summary>
            VerifyCustomer = 1240
        End Enum

        Public Enum UserRightLevels
            [ReadOnly] = RightLevels.Allow
            FullAccess = RightLevels.Allow
        End Enum
    End Class

End Module
