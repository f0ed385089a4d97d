' Backs one column of the data field multi-edit view, holding its parent view model and the
' column's metadata field. InitializeAsync fills the column's combobox entries through the
' parent's presenter, keyed by the parent container's KeyValue. RefreshComboboxEntriesAsync
' reloads entries only for plain data references and updates the existing collection in place.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Threading.Tasks
Imports Renlarex.Core
Imports Renlarex.Core.Data
Imports Renlarex.UI
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Core.Collections
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataField

Namespace [Shared].Controls.DataFieldMultiEdit

    Friend Class ColumnViewModel
        Inherits ViewModelBase
        Implements IAsyncInitializedViewModel

        ''' <summary>
        ''' Replaced wholesale by InitializeAsync; RefreshComboboxEntriesAsync only changes its
        ''' contents.
        ''' </summary>
        Private _comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry)

        ''' <summary>
        ''' Only stores references; no entries exist until InitializeAsync runs.
        ''' </summary>
        Sub New(parentViewModel As DataFieldMultiEditViewModel, metadataField As PartField)
            _parentViewModel = parentViewModel
            _metadataField = metadataField
        End Sub

        Private ReadOnly _parentViewModel As DataFieldMultiEditViewModel

        Private ReadOnly _metadataField As PartField

        Public ReadOnly Property Name As String
            Get
                Return _metadataField.Name
            End Get
        End Property

        Public Property ComboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry)
            Get
                Return _comboboxEntries
            End Get
            Set(value As ObservableCollectionEx(Of DataFieldComboBoxEntry))
                SetValue(Of ObservableCollectionEx(Of DataFieldComboBoxEntry))(_comboboxEntries, value)
            End Set
        End Property

        Public Async Function InitializeAsync() As Task Implements IAsyncInitializedViewModel.InitializeAsync

            ' DirectCast to DataPartField throws InvalidCastException if the metadata field is
            ' another PartField type; the returned entries are copied into a new collection.
            ComboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(Await _parentViewModel.Presenter.GetDataFromDataReferenceAsync(DirectCast(_metadataField, DataPartField), DirectCast(_parent, DataContainer).KeyValue, Nothing))
        End Function

        Public Async Function RefreshComboboxEntriesAsync() As Task
            Dim entries As ObservableCollection(Of DataFieldComboBoxEntry) = Nothing

            ' Refreshes only when a data reference exists, its name is neither excluded value, and
            ' both the filter and service assembly name are blank; otherwise entries stays Nothing
            ' and the list is left untouched.
            If DirectCast(_metadataField, DataPartField).DataReference IsNot Nothing AndAlso
                DirectCast(_metadataField, DataPartField).DataReference.Name <> "dtrDrucker" AndAlso
                DirectCast(_metadataField, DataPartField).DataReference.Name <> "dtrPapierschacht" AndAlso
                String.IsNullOrWhiteSpace(DirectCast(_metadataField, DataPartField).DataReferenceFilter) AndAlso
                String.IsNullOrWhiteSpace(DirectCast(_metadataField, DataPartField).DataReferenceServiceAssemblyName) Then

                entries = Await _parentViewModel.Presenter.GetDataFromDataReferenceAsync(DirectCast(_metadataField, DataPartField), DirectCast(_parent, DataContainer).KeyValue, Nothing, False)
            End If

            ' Passes the current collection to UpdateEntriesCollection rather than assigning
            ' ComboboxEntries, so the bound instance is never replaced on refresh.
            If entries IsNot Nothing Then
                DataFieldComboboxViewModel.UpdateEntriesCollection(_comboboxEntries, entries)
            End If
        End Function
    End Class

End Namespace
