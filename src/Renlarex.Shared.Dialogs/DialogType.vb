''' <summary>
''' Distinguishes file-open from file-save dialogs, with zero marking an unset or invalid value.
''' </summary>
Friend Enum DialogType As Byte
    Invalid = 0
    FileOpen = 1
    FileSave = 2
End Enum
