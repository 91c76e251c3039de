''' <summary>
''' Members are Shared, so one dealer code holds for the whole application, not per instance.
''' </summary>
Public Class cSession
    Private Shared strDealerCode As String
    Private Shared btestSystem As Boolean
#Region "Properties"
    Public Shared Property DealerCode() As String
        Get
            Return strDealerCode
        End Get
        Set(ByVal value As String)
            strDealerCode = value
        End Set
    End Property
#End Region
End Class
