' Declares internal enums for JetBrains annotation attributes: assertion condition kinds, plus
' flag sets for collection access and implicit use.
Imports Renlarex.OfficeLine.ControlCenter.Host
Namespace Global.JetBrains.Annotations

    Friend Enum AssertionConditionType As Integer
        IS_TRUE = 0
        IS_FALSE = 1
        IS_NULL = 2
        IS_NOT_NULL = 3
    End Enum

    <Flags>
    Friend Enum CollectionAccessType As Integer
        None = 0
        Read = 1
        ModifyExistingContent = 2
        UpdatedContent = 6
    End Enum

    <Flags>
    Friend Enum ImplicitUseKindFlags As Integer
        ''' <summary>
        ''' Default is 7, which combines Access, Assign and
        ''' InstantiatedWithFixedConstructorSignature (1 Or 2 Or 4).
        ''' </summary>
        [Default] = 7
        Access = 1
        Assign = 2
        InstantiatedWithFixedConstructorSignature = 4
        InstantiatedNoFixedConstructorSignature = 8
    End Enum

    <Flags>
    Friend Enum ImplicitUseTargetFlags As Integer
        [Default] = 1
        Itself = 1
        Members = 2
        ''' <summary>
        ''' WithMembers is 3, which is Itself (1) Or Members (2).
        ''' </summary>
        WithMembers = 3
    End Enum

End Namespace
