Option Compare Text

''' <summary>
''' A B2B (SME) connection's ConnectionStatusID: Open and Pending are not completed, Connected and
''' UnableToConnect are finished (as frmConnectionDetails counts 1-2 and 3-4).
''' </summary>
Public Enum SMEConnectionStatus
    Open = 1
    Pending = 2
    Connected = 3
    UnableToConnect = 4
End Enum
