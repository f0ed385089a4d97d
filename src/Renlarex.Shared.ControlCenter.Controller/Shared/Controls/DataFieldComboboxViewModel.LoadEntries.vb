' Fills the combo box entries from one of two sources. When DataReferenceFilter is set, its
' placeholders are replaced through the given macro handler, or through the view model's own
' handler when none is given, and the resulting expression drives a filtered load. Otherwise,
' entries come from the part control's data reference query, except for the two named references
' excluded below.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ViewModels
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Expressions

Namespace [Shared].Controls
Partial Friend Class DataFieldComboboxViewModel
    Inherits DataFieldFromToViewModel

    Public Async Function LoadEntriesAsync(macroHandler As IMacroHandler, ignoreFilter As Boolean, forceReload As Boolean) As Task
        If Not String.IsNullOrEmpty(DataReferenceFilter) Then
            ' When ignoreFilter is True and a filter is present, nothing is loaded, because the
            ' ElseIf branch is skipped.
            If Not ignoreFilter Then
                Dim args As New MacroHandlerReplacePlaceholdersEventArgs(DataReferenceFilter)
                If macroHandler Is Nothing Then
                    MacroHandlerReplacePlaceholders(args)
                Else
                    args.DataField = Me
                    macroHandler.MacroHandlerReplacePlaceholders(args)
                End If

                Dim filter As IExpression = Utilities.Conversion.StringToExpression(args.Result)
                LoadDataReferencesWithFilter(filter)
            End If
        ElseIf _metadataField IsNot Nothing AndAlso _metadataField.DataReference IsNot Nothing AndAlso
               _metadataField.DataReference.Name <> "dtrDrucker" AndAlso
               _metadataField.DataReference.Name <> "dtrPapierschacht" Then
            ' forceReload is inverted before being passed as the last argument, so a forced reload
            ' passes False.
            Dim entries As ObservableCollection(Of DataFieldComboBoxEntry) = Await _partControl.GetDataFromDataReferenceAsync(_metadataField, _mdeContext, Nothing, Not forceReload)
            RefreshEntries(entries, True, False)
        End If
    End Function

    Public Async Function LoadDataReferenceEntriesAsync() As Task
        Entries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(Await _partControl.GetDataFromDataReferenceAsync(_metadataField, String.Empty, Nothing))
    End Function

End Class
End Namespace
