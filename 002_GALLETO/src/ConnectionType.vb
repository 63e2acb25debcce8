''' <summary>
''' Kind of saved connection, stored in the registry as its integer value.
''' </summary>
Public Enum ConnectionType
    CUSTOM = 0
    WEBSOLUTION = 1
    TRIAL = 2
End Enum
