Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

Namespace [Shared].Controls

    ''' <summary>
    ''' Resolves the placeholders of a field's data reference filter for the field (the dialog or grid
    ''' that holds it).
    ''' </summary>
    Friend Interface IMacroHandler
        Sub MacroHandlerReplacePlaceholders(args As MacroHandlerReplacePlaceholdersEventArgs)
    End Interface

End Namespace
