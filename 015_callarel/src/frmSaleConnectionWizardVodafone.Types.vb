Option Compare Text

' The codes and members frmSaleConnectionWizardVodafone's pieces name and the first commit leaves
' out, in the shapes the sibling wizards (MVNO, NEW, EE) hold them; the numbers are taken from
' there (noted at each).
Partial Public Class frmSaleConnectionWizardVodafone

    ''' <summary>The address step a matched-address list is for (frmAddressList.SearchAddressType).</summary>
    Private Enum SearechAddress
        Current = ValidateAddress.AddressSerchType.Current
        PreviousAddress = ValidateAddress.AddressSerchType.Previous
        PreviousPreviousAddress = ValidateAddress.AddressSerchType.PreviousPrevious
    End Enum

    ''' <summary>TrackableFormatTypeID of the phone number (3, as the MVNO wizard's SIM scan reads it).</summary>
    Private Class mConst
        Public Enum TrackableFormatType
            Tel = 3
        End Enum
    End Class

    ''' <summary>Selling stock past the maximum stock age: the right and level the MVNO and EE wizards' scans check.</summary>
    Private Enum UserRightEnumeration
        OverrideMaxStockAge = UserRight.SALES_STOCKAGE_WARNING
    End Enum

    Private Enum UserRightOptionEnumeration
        Enable = UserRightAccess.View
    End Enum

    ''' <summary>A proof field's data type: 7 is a date, stored as dd/MM/yyyy (as the MVNO wizard's .33.vb stores it).</summary>
    Private Class clsProof
        Public Enum PDataType
            DateTime = 7
        End Enum
    End Class

    ''' <summary>
    ''' The deposit (connection fee) product is type 14, as the NEW and EE wizards' SelectDepItem
    ''' select it; airtime and advance payment products INVENTED (as in the MVNO wizard's Types).
    ''' </summary>
    Partial Public Structure Product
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

    ''' <summary>The connection check's overrides: fewer identity proofs (1024) and a mismatched agreement reference (1056), as the MVNO wizard's .26.vb checks them.</summary>
    Private Enum ConnectionOverrides
        OverrideCustomerDocument = 1024
        SalesSweep = 1056
    End Enum

    ''' <summary>The permission level of saving with an override (2, the level the wizards pass).</summary>
    Private Enum userAction
        Save = 2
    End Enum

    ''' <summary>The customer whose existing-customer check the network has answered (as the MVNO wizard keeps it).</summary>
    Public intExistCustomerCheck As Integer = 0

    ''' <summary>Every tab of this wizard is shown, so a tab's checks run on the tab itself.</summary>
    Private Function GetSelectedTab(ByVal tpToValidate As TabPages) As TabPages
        Return tpToValidate
    End Function

    ''' <summary>Whether the wizard may list the customer's earlier proofs (the retail sale hands its right on).</summary>
    Public Property AllowViewProofs() As Boolean
        Get
            Return bAllowViewProofs
        End Get
        Set(ByVal Value As Boolean)
            bAllowViewProofs = Value
        End Set
    End Property

    ''' <summary>
    ''' A scanned unit becomes the sale's handset or SIM, at the given commission and price (-1: the
    ''' wizard's own), as TrackableItemIDs adds a unit.
    ''' </summary>
    Private Sub UpdateCurrentSalesItem(ByVal dCommission As Decimal, ByVal dPrice As Decimal, ByVal iTrackableItemID As Integer)
        Me.TrackableItemIDs(dCommission, dPrice) = New Integer() {iTrackableItemID}
    End Sub

End Class
