''' <summary>
''' Bundles five untyped values into one object, all set together by its single constructor; because
''' every field is a public Object, any value or Nothing can be stored, and readers must convert
''' values themselves.
''' </summary>
Public Class VolumeBonusMatrix

    Public VolumeBonusID As Object
    Public AcceleratorID As Object
    Public VolumeBonusConnectionTypeID As Object
    Public NetworkID As Object
    Public Commission As Object

    Public Sub New(ByVal oVolumeBonusID As Object, ByVal oAcceleratorID As Object, ByVal oVolumeBonusConnectionTypeID As Object, ByVal oNetworkID As Object, ByVal oCommission As Object)
        VolumeBonusID = oVolumeBonusID
        AcceleratorID = oAcceleratorID
        VolumeBonusConnectionTypeID = oVolumeBonusConnectionTypeID
        NetworkID = oNetworkID
        Commission = oCommission
    End Sub

End Class
