Option Compare Text

' The codes frmSaleConnectionWizardMVNO's pieces name and the first commit leaves out. Where a
' sibling wizard (NEW, EE, Vodafone) or another screen uses the same code by number, the number
' is taken from there (noted at each); the ones marked INVENTED are stated nowhere in the code and
' need the real server's numbers.
Partial Public Class frmSaleConnectionWizardMVNO

    ''' <summary>The SIM swap e-business processes (11 and 13, which frmSaleConectionWizardNEW.18.vb's AddPhone leaves out).</summary>
    Private Enum eProcess
        SIMSWAP = 11
        PORT_SIMSWAP = 13
    End Enum

    ''' <summary>Network IDs of the credit checks (1 Vodafone, 5 T-Mobile, as the sibling wizards' CustomerCreditStatusCheck test them).</summary>
    Private Enum Networks
        Vodafone = 1
        T_Mobile = 5
        ''' <summary>INVENTED: the Three network's ID.</summary>
        Three = 3
    End Enum

    ''' <summary>
    ''' E-business processes: 2 creates the sale (CreateSale of the NEW, EE and Vodafone wizards),
    ''' 11 moves and 13 ports a number with the credit check (frmSaleConnectionWizardEE.12.vb checks
    ''' the port date only when ticked for 13, as this wizard does for a port).
    ''' </summary>
    Private Enum enumEbs
        AddtcID = 2
        MovefromCreditCheckID = 11
        PortfromCreditCheckID = 13
    End Enum

    ''' <summary>The overnight credit check processes. INVENTED numbers.</summary>
    Private Enum gENUMEBusinessProcess
        OvernightBasicCreditCheck = 201
        OvernightJDCreditCheck = 202
    End Enum

    Private Enum gENUMNetwork
        Three = Networks.Three
    End Enum

    ''' <summary>
    ''' The connection types of the product search, as ConnectionType holds them
    ''' (mCommon.ConnectionTypes); MVNO and broadband connections are not among those: INVENTED.
    ''' </summary>
    Private Enum gENUMConnectionType
        NewConnection = mCommon.ConnectionTypes.NEW_
        UpgradeTariff = mCommon.ConnectionTypes.UPGRADE
        MVNO = 101
        BROADBAND = 102
    End Enum

    ''' <summary>Product types of the search (2 tariff, as GetProductsByType takes it); network and broadband products INVENTED.</summary>
    Private Enum gENUMProductType
        Tariff = 2
        Network = 103
        Broadband = 104
    End Enum

    ''' <summary>The product lists' types (1 devices, 2 contract tariffs, 5 SIMs, as the NEW and EE wizards' GetProductsByType calls take them).</summary>
    Private Enum EnumProductType
        Device = 1
        ContractTariff = 2
        SIMOnly = 5
    End Enum

    ''' <summary>Product types of a promotion (2 tariff, 4 tariff option, as mCommon.ProductType and the deal screens number them).</summary>
    Private Class cConstant
        Public Enum ProductType
            cTariff = 2
            cTariffOption = mCommon.ProductType.Tariffoptions
        End Enum
    End Class

    Partial Public Structure Product
        ''' <summary>
        ''' The deposit (connection fee) product is type 14, as the NEW and EE wizards' SelectDepItem
        ''' select it; airtime and advance payment products: INVENTED.
        ''' </summary>
        Public Enum ProductTypes
            ConnectionFee = 14
            Airtime = 105
            ADVANCE_PAYMENT = 106
        End Enum
    End Structure

    ''' <summary>The credit status of an accepted check (1, as the NEW wizard's CreditCheckStatuses.Approve).</summary>
    Private Class creditCheck
        Public Enum CheckStatus
            CheckAccepted = 1
        End Enum
    End Class

    ''' <summary>Overriding the handset/tariff restrictions: right 1166, as the NEW and EE wizards check it.</summary>
    Private Enum eUserRights
        SaleChangeRestrictions = 1166
    End Enum

    ''' <summary>The connection check's overrides: fewer identity proofs (1024) and a mismatched agreement reference (1056), as this wizard's .26.vb checks them.</summary>
    Private Enum ConnectionOverrides
        OverrideCustomerDocument = 1024
        SalesSweep = 1056
    End Enum

    ''' <summary>The permission level of saving with an override (2, the level the wizards pass).</summary>
    Private Enum userAction
        Save = 2
    End Enum

    ''' <summary>The permission level the NEW and EE wizards pass for right 1166.</summary>
    Private Enum AccessLevels
        Update_Access = 2
    End Enum

    ''' <summary>GetNextReference's object type of a connection. INVENTED (past mCommon.ObjectType's 26).</summary>
    Private Enum REFETYPEE
        Connection = 27
    End Enum

    ''' <summary>tblSystemSetting.SystemSettingID of showing a new connection's trackable numbers at once. INVENTED.</summary>
    Private Const SHOW_TRACKABLE_NUMBERS_SETTING As Integer = 402

    ''' <summary>
    ''' Whether a new connection shows the handset's trackable numbers at once: the company's
    ''' system setting (a non-zero Value); without the setting they are not shown.
    ''' </summary>
    Private Function LoadTrackablesBySetting() As Boolean
        If cSession.SystemSettings Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then Return False
        Dim drSetting() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & SHOW_TRACKABLE_NUMBERS_SETTING)
        Return drSetting.Length > 0 AndAlso Val(drSetting(0)("Value") & "") <> 0
    End Function

End Class
