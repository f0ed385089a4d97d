' Cancel is the first member, so an unset result reads as Cancel rather than Yes.
Namespace [Shared].Controls

    Public Enum MessageYesNoCancelEnum
        Cancel
        [No]
        Yes
    End Enum

End Namespace
