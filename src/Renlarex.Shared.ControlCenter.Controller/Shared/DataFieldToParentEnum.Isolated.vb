Namespace [Shared]
''' <summary>
''' Serves as event identifier in DataField events to parent
''' </summary>
Friend Enum DataFieldToParentEnum
    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so inserting or reordering shifts
    ''' the number of every later member.
    ''' </summary>
    DataFieldEnabledChanged

    DataFieldVisibilityChanged

    DataFieldIsDirtyChanged

    DataFieldHasErrorsChanged

    MacroHandlerReplacePlaceholders

    MacroHandlerExecuteExpression

    MacroHandlerExecuteMacro

    MacroCallback

    GetValueFromModel

    ExecuteAfterChangeDependentFieldName

    FieldFunctionButtonClick

    ShowException

    ShowFailure

    ResolveMessageContext
End Enum

End Namespace
