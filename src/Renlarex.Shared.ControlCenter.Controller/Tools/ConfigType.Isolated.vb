Namespace Tools
''' <summary>
''' Represents the available configurations for the ConfigurationTool
''' </summary>
Friend Enum ConfigType As Byte
    ''' <summary>
    ''' Invalid is 0, so an unassigned Byte-backed ConfigType reads as Invalid.
    ''' </summary>
    Invalid
    WawiErfassung
    Stammdaten
End Enum
End Namespace
