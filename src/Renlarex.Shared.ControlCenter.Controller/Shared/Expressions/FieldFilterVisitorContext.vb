Namespace [Shared].Expressions

    ''' <summary>
    ''' Result of FieldFilterVisitor
    ''' </summary>
    Public Interface IFieldFilterVisitorResult

        ReadOnly Property ResultType As FieldFilterVisitorResultType

    End Interface

    ''' <summary>
    ''' Defines the type of results
    ''' </summary>
    Public Enum FieldFilterVisitorResultType
        ''' <summary>
        ''' Undefined is 0, the default of an unset enum value, so a result that was never assigned
        ''' reads as Undefined.
        ''' </summary>
        Undefined = 0
        NameResult = 1
        ValueResult = 2
        FilterResult = 3
        FilterGroupResult = 4
    End Enum

End Namespace
