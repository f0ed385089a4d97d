' Event data that pairs a request kind, fixed at construction in Type, with many payload slots for
' different request shapes. The constructor fills nothing else, so each payload field stays
' Nothing, and IsAlive False, until the raiser assigns the ones that apply.
Imports Renlarex.[Shared].RealTimeData.Common.MacroInterpreter
Imports Renlarex.[Shared].RealTimeData.Common
Imports System.ComponentModel

Namespace [Shared]
Friend Class DataFieldToParentEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Only Type is set here, so any payload must be assigned after construction.
    ''' </summary>
    Public Sub New(fieldType As DataFieldToParentEnum)
        Me.Type = fieldType
    End Sub

    ''' <summary>
    ''' Type is a public field, so it can still be changed after construction.
    ''' </summary>
    Public Type As DataFieldToParentEnum

    Public MacroHandlerReplacePlaceholdersArgs As MacroHandlerReplacePlaceholdersEventArgs
    Public MacroHandlerExpressionArgs As MacroHandlerExpressionEventArgs
    Public MacroHandlerExecuteMacroArgs As MacroHandlerExecuteMacroEventArgs
    Public MacroCallbackArgs As MacroCallbackArgs
    Public GetValueFromModelArgs As GetValueFromModelEventArgs
    Public ShowExceptionArgs As ShowExceptionEventArgs
    Public ShowFailureArgs As ShowFailureEventArgs
    Public ResolveMessageContextArgs As ResolveMessageContextEventArgs
    Public PropertyChangedArgs As PropertyChangedEventArgs
    Public VisibilityChangedArgs As VisibilityChangedEventArgs
    Public IsAlive As Boolean
    Public Fieldname As String
End Class

End Namespace
