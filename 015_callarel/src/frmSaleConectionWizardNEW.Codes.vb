Option Compare Text

''' <summary>
''' The code values frmSaleConectionWizardNEW's pieces name and no file holds, under the names the
''' pieces use. Values marked INVENTED are stated nowhere in the code: they need the real server's
''' numbers.
''' </summary>
Partial Public Class frmSaleConectionWizardNEW

#Region "Code values"

    ' Numbers the code states elsewhere: product types (GetErrorMessageByProductType: 1 handset,
    ' 2 tariff, 4 tariff option, 5 SIM, 6 service, 11 insurance), proof types (ProofTypeID 1
    ' identity, 2 billing), trackable formats (GetTrackableColmunName 1 IMEI, 2 serial, 5 PIN),
    ' credit check statuses (the EE wizard: 1 approved, 3 rejected with deposit), the credit status
    ' list order (frmSaleConectionWizardNew.8: 1 accept, 2 refer, 3 deposit, 4 decline, 5 error),
    ' e-business processes (the EE wizard: 11 automatic registration, 13 number port-in), the
    ' network integration supplier (GetNetworkIntegratePassword(1, ...)), deposit items (the EE
    ' wizard selects ProductTypeID 14), rights (79/2 view GP, 1026/2 amend bank details, 1024
    ' identity proof override, 1056 agreement reference override, as the sibling wizards check them).
    ' Values marked INVENTED are not stated anywhere: they need the real server's numbers.

    Private Class cCONST
        Public Enum ProductType
            Handset = 1
            Tariff = 2
            Telco = 4
            SimCard = 5
            PostPaidAddOn = 6
            Insurance = 11
            ''' <summary>INVENTED: a fixed-line tariff, whose number must be typed twice.</summary>
            Phoneline = 12
        End Enum

        Public Enum ProofType
            Identity = 1
            Billing = 2
        End Enum
    End Class

    Private Class Constants
        Public Enum ProductTypes
            Handset = 1
            NewTariff = 2
            SIMOnlyTariff = 3
            [Option] = 4
            SIM = 5
            AddOn = 6
            Insurance = 11
        End Enum

        ''' <summary>INVENTED: what ChangehandsetType sends the integration for a prepay handset buy.</summary>
        Public Enum ChangePhonePayTypes
            BuyOnPrepay = 1
        End Enum
    End Class

    Private Enum ProductTypes
        Deposit = 14
    End Enum

    Private Enum CreditCheckStatuses
        Approve = 1
        Reject = 3
    End Enum

    ''' <summary>The credit status list's entries, by index.</summary>
    Private Enum enumEnrollmentStatus
        Activated = 1
        Refered = 2
        Denied = 4
        Waiting = 5
    End Enum

    Private Enum EBusinessProcessTypes
        NetworkProductAutoRep = 11
        NetworkPortIn = 13
    End Enum

    ''' <summary>INVENTED: the e-business process of a plain retail connection (no network link).</summary>
    Private Enum EBusinessModels
        Retail = 0
    End Enum

    Private Enum Enum_NetworkIntegSuppliers
        TPoint = 1
    End Enum

    Private Enum Enum_SaleType
        NewConnection = mCommon.ConnectionTypes.NEW_
        PrepayConnection = mCommon.ConnectionTypes.PREPAY
        UpgradeConnection = mCommon.ConnectionTypes.UPGRADE
        MigrateConnection = mCommon.ConnectionTypes.MIGRATE
    End Enum

    Private Enum cProductTrackableItem
        IMEI = 1
        SERIALNO = 2
        PIN = 5
    End Enum

    ''' <summary>INVENTED: the function ID of selling to an employee.</summary>
    Private Enum AuthEnum
        EmployeeSale = 1170
    End Enum

    Private Class UserRightsConst
        Public Const DEAL_TRANSACTION As Integer = 79
        Public Const SALES_AMEND_BANK_ACC_DETAILS As Integer = 1026
    End Class

    Private Class UserRights
        Public Const RIGHT_TO_VIEW_GP As Integer = 2
        Public Const RIGHT_TO_EDIT As Integer = 2
        Public Const OverrideIDProofValidationCount As Integer = 1024
        Public Const OverrideAgreementReferenceMandatory As Integer = 1056
    End Class

    Private Enum userRight
        OverrideCustomerDocument = 1024
        SalesSweep = 1056
    End Enum

    Private Enum userAction
        Save = 2
    End Enum

    Private Enum UserLevel
        Supervisor = 2
    End Enum

#End Region

End Class
