Imports Renlarex.Shared.ControlCenter.Controller.PartControls

''' <summary>
''' Raised by a part or a field that wants the host to open a data search dialog.
''' </summary>
Friend Delegate Sub ShowSearchDialogHandler(sender As Object, e As ShowSearchDialogEventArgs)

''' <summary>
''' Raised by a data class field before its search dialog opens, to pre-select the search.
''' </summary>
Friend Delegate Sub PreSelectSearchDialogHandler(sender As Object, e As PreSelectSearchDialogEventArgs)

''' <summary>
''' Raised by a navigation part when its data edit parent should refresh its button bar.
''' </summary>
Public Delegate Sub ShouldParentUpdateButtonBarHandler(sender As Object, e As EventArgs)

''' <summary>
''' Raised by a navigation part when its data edit parent should show or hide its search control.
''' </summary>
Public Delegate Sub ShouldParentShowSearchControlHandler(sender As Object, e As EventArgs)

''' <summary>
''' Raised by a navigation part to ask its parent for the data part it edits.
''' </summary>
Public Delegate Sub GetDataPartHandler(sender As Object, e As GetDataPartEventArgs)

''' <summary>
''' Raised by a navigation part when a macro command must run through its data edit parent.
''' </summary>
Public Delegate Sub MacroCommandViaDataEditEventHandler(sender As Object, e As MacroCommandViaDataEditEventArgs)

''' <summary>
''' Who runs a service step of a function: the web data service, the application (MS-Access) service or a
''' local library.
''' </summary>
Public Enum ServiceCallerType
    Undefined
    DataService
    AppService
    AppLibraryService
End Enum

''' <summary>
''' How much of a multi-value filter the filter info text shows: short (50 characters), long (100) or all.
''' </summary>
Public Enum MultiselectFilterInfoStyleEnum
    ShortView
    LongView
    Complete
End Enum
