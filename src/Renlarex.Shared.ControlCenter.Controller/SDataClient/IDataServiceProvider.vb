Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports Renlarex.Shared.RealTimeData.Common

Namespace Global.Renlarex.Shared.ControlCenter.SDataClient

    ''' <summary>
    ''' Runs the data services (server-side data operations) of a function for a data edit part and
    ''' takes their result messages.
    ''' </summary>
    Friend Interface IDataServiceProvider
        Function CopyData(e As DataRecordCopyDialog.CopyStateChangedEventArgs, ByRef response As DataServiceExecuteResponse, ByRef returnException As Exception) As Boolean
        Function DataServiceExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem) As Boolean
        Function DataServiceExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean
    End Interface

    ''' <summary>
    ''' Runs the application services of a function for a data edit part and takes their result messages.
    ''' </summary>
    Friend Interface IAppServiceProvider
        Function AppServiceExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem, ByRef valuesChanged As Boolean) As Boolean
        Function AppServiceExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean
    End Interface

    ''' <summary>
    ''' Runs the application library calls of a function for a data edit part and takes their result
    ''' messages.
    ''' </summary>
    Friend Interface IAppLibraryProvider
        Function AppLibraryExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem) As Boolean
        Function AppLibraryExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean
    End Interface

End Namespace
