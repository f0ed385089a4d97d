Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' Excel data type of a cell
    ''' </summary>
    Friend Enum XmlSpreadSheetDataType
        Number
        DateTime
        ''' <summary>
        ''' Brackets let the keywords Boolean, String and Error serve as member names.
        ''' </summary>
        [Boolean]
        [String]
        [Error]
    End Enum
End Namespace
