''' <summary>
''' Holds the caller's dealer code, user name and password, which CalculateStaffCommission copies
''' into the web-service authentication, along with an employee and a function ID. Those two IDs are
''' exposed as strings but stored as integers, so each assignment converts the text to an integer.
''' Text that is not numeric raises an InvalidCastException, and reading an ID back returns the
''' integer formatted as text.
''' </summary>
Public Class cCommon
    Private mDealerCode As String
    Private mUsername As String
    Private mPassword As String
    Private mEmployeeID As Integer
    Private mFunctionID As Integer

#Region "Properties"
    Public Property DealerCode() As String
        Get
            Return mDealerCode
        End Get
        Set(ByVal value As String)
            mDealerCode = value
        End Set
    End Property
    Public Property Username() As String
        Get
            Return mUsername
        End Get
        Set(ByVal value As String)
            mUsername = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return mPassword
        End Get
        Set(ByVal value As String)
            mPassword = value
        End Set
    End Property
    Public Property EmployeeID() As String
        Get
            Return mEmployeeID
        End Get
        Set(ByVal value As String)
            mEmployeeID = value
        End Set
    End Property
    Public Property FunctionID() As String
        Get
            Return mFunctionID
        End Get
        Set(ByVal value As String)
            mFunctionID = value
        End Set
    End Property
#End Region

End Class
