''' <summary>
''' Carries one fee item's data as plain read/write properties: product ID, cost, price, price
''' without VAT, a network reference ID, a phone number and a processed flag. No property checks,
''' converts or derives anything. PriceWithoutVat is stored separately and is not computed from
''' Price, so the caller must keep the two consistent. Until they are set, the numbers are 0, the
''' strings are Nothing and the flag is False.
''' </summary>
Public Class EuFeeItem
#Region "Private Properties"
    Private mProductID As Integer
    Private mCost As Double
    Private mPrice As Double
    Private mNetworkReferenceID As String
    Private mIsEuFeeProcessed As Boolean
    Private mPhoneNumber As String
    Private mPriceWithoutVat As Double

#End Region

#Region "Public Properties"

    Public Property ProductID() As Integer
        Get
            Return mProductID
        End Get
        Set(ByVal value As Integer)
            mProductID = value
        End Set
    End Property

    Public Property Cost() As Double
        Get
            Return mCost
        End Get
        Set(ByVal value As Double)
            mCost = value
        End Set
    End Property

    Public Property Price() As Double
        Get
            Return mPrice
        End Get
        Set(ByVal value As Double)
            mPrice = value
        End Set
    End Property

    Public Property NetworkReferenceID() As String
        Get
            Return mNetworkReferenceID
        End Get
        Set(ByVal value As String)
            mNetworkReferenceID = value
        End Set
    End Property

    Public Property IsEuFeeProcessed() As Boolean
        Get
            Return mIsEuFeeProcessed
        End Get
        Set(ByVal value As Boolean)
            mIsEuFeeProcessed = value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return mPhoneNumber
        End Get
        Set(ByVal value As String)
            mPhoneNumber = value
        End Set
    End Property

    Public Property PriceWithoutVat() As Double
        Get
            Return mPriceWithoutVat
        End Get
        Set(ByVal value As Double)
            mPriceWithoutVat = value
        End Set
    End Property

#End Region
End Class
