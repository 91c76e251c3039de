''' <summary>
''' Redeclares DealerCode so that reads and writes pass straight through to the shared property on
''' the base session, keeping one dealer code for both classes.
''' </summary>
Public Class cSession
    Inherits Calritro.View.Common.cSession
    Private Shared strDealerCode As String
    Private Shared btestSystem As Boolean
#Region "Properties"
    Public Shared Shadows Property DealerCode() As String
        Get
            Return Calritro.View.Common.cSession.DealerCode
        End Get
        Set(ByVal value As String)
            Calritro.View.Common.cSession.DealerCode = value
        End Set
    End Property
#End Region
End Class
