Option Compare Text

Partial Public Class frmBase

    ''' <summary>
    ''' tblTrackableFormat.TrackableFormatTypeID of the numbers a unit is scanned by, as the
    ''' connection wizards scan them (frmSaleConectionWizardNEW.22.vb: IMEI 1, SIM 2, phone number
    ''' 3, serial number 5).
    ''' </summary>
    Public Enum mTrackableFormatEnum
        HandsetIMEI = 1
        SIM = 2
        PhoneNumber = 3
        GenericProductSerial = 5
    End Enum

End Class
