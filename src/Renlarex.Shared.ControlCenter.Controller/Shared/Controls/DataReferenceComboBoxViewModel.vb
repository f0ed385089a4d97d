' Backs a grid-based data-reference picker whose selection is held as a list of row keys. The
' constructor loads rows through the part control, and SetSelectedFilter parses a
' semicolon-separated key string into that list. OnFilterListChanged then pushes the list out to
' ValueList, SelectedFilter, each row's "$selected" column and the SelectionChanged event.
' SetDataGrid attaches a grid once: its Loaded handler copies "$selected" rows into the grid's
' selection, and later user selection changes rebuild the key list from the grid. The Loading flag
' keeps these two directions apart, so filling the grid does not overwrite the key list.
Imports Visibility = System.Windows.Visibility
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Data
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls

Namespace [Shared].Controls
    Friend Class DataReferenceComboBoxViewModel
        Inherits DataFieldViewModel
        Implements IDisposable


#Region "Private fields"
        Private _partControl As IPartControl
        ''' <summary>
        ''' The selected row keys; ValueList, SelectedFilter, the "$selected" column and the grid
        ''' selection are derived from or written back into this list.
        ''' </summary>
        Private _filterList As ObservableCollection(Of String)
        ''' <summary>
        ''' Grid wired up by the first SetDataGrid call; later calls keep this one.
        ''' </summary>
        Private _dataGrid As DataGrid
#End Region

#Region "Constructors"
        Public Sub New(partControl As IPartControl, metadataField As DataPartField, selectedFilter As String, serviceGuid As Guid)
            MyBase.New(metadataField)
            Constructor(partControl, metadataField, selectedFilter, serviceGuid)
        End Sub

        ''' <summary>
        ''' Builds field metadata for a standalone picker, using one fixed string for key, name and
        ''' title, so callers only supply the data reference.
        ''' </summary>
        Public Shared Function CreateStandardMetadata(dataReference As DataReference) As DataPartField
            Dim metadata As New DataPartField With {
                    .KeyValue = "cboDataReference",
                    .Name = "cboDataReference",
                    .Title = "cboDataReference",
                    .DataType = DataTypeDataRecord.DataReference,
                    .DataReference = dataReference
                    }
            Return metadata
        End Function

        ''' <summary>
        ''' Order matters: DataRef and _partControl must be set before LoadEntries queries rows.
        ''' LoadEntries must assign Data before SetSelectedFilter, which does nothing while Data is
        ''' Nothing. _loading starts True, so grid selection events are ignored until
        ''' OnDataReferenceLoaded has run.
        ''' </summary>
        Private Sub Constructor(partControl As IPartControl, field As DataPartField, selectedFilterIn As String, serviceGuidIn As Guid)
            WithoutValidation = Visibility.Collapsed
            WithValidation = Visibility.Visible
            _data = New DataTable With {.Locale = CultureInfo.CurrentCulture}
            DataRef = field.DataReference
            _partControl = partControl
            _serviceGuid = serviceGuidIn
            _loading = True
            _dataGrid = Nothing
            _filterList = New ObservableCollection(Of String)
            LoadEntries(Nothing)
            SetSelectedFilter(selectedFilterIn)
        End Sub

        ''' <summary>
        ''' Fetches rows for DataRef and sets each row's "$selected" by whether its key is in the
        ''' key list; rows with a null key are left as they are.
        ''' </summary>
        Private Sub LoadEntries(filter As IExpression)
            Dim dataTable As DataTable = _partControl.GetDataFromDataReference(DataRef, String.Empty, filter)
            For Each row As DataRow In dataTable.Rows
                If TypeOf row("$key") IsNot DBNull Then
                    row("$selected") = _filterList.Contains(CType(row("$key"), String))
                End If
            Next
            Data = dataTable
        End Sub

        ''' <summary>
        ''' Parses keys separated by ";". For example, "a;b;c" adds "a" and "b" in the loop and "c"
        ''' after it, while "a;;b" yields "a", "" and "b" because empty segments are kept. A null or
        ''' empty string clears the list. Nothing happens while Data is Nothing.
        ''' </summary>
        Public Sub SetSelectedFilter(selectedFilterIn As String)
            If Data Is Nothing Then Exit Sub
            If String.IsNullOrEmpty(selectedFilterIn) Then
                _filterList.Clear()
            Else
                If selectedFilterIn.Contains(";") Then
                    While selectedFilterIn.Contains(";")
                        _filterList.Add(selectedFilterIn.Substring(0, selectedFilterIn.IndexOf(";", StringComparison.Ordinal)))
                        selectedFilterIn = selectedFilterIn.Substring(selectedFilterIn.IndexOf(";", StringComparison.Ordinal) + 1)
                    End While
                End If
                _filterList.Add(selectedFilterIn)
            End If
            OnFilterListChanged()
        End Sub

        Public Sub SetDataGrid(grid As DataGrid)
            If _dataGrid IsNot Nothing Then Exit Sub
            _dataGrid = grid
            ' Selection mode follows the data reference, so a single-select reference cannot hold
            ' more than one grid row.
            If DataRef.IsMultiselectAllowed Then
                _dataGrid.SelectionMode = DataGridSelectionMode.Extended
            Else
                _dataGrid.SelectionMode = DataGridSelectionMode.Single
            End If
            AddHandler _dataGrid.SelectionChanged, AddressOf OnDataReferenceSelectionChanged
            AddHandler _dataGrid.Loaded, AddressOf OnDataReferenceLoaded
            ' Swaps the grid's first binding whose command text contains "SelectAll" for one that
            ' runs the toggle in SelectAllCommand; any failure is only logged as a warning.
            Try
                Dim cmdbind As CommandBinding = New CommandBinding(DataGrid.SelectAllCommand, AddressOf SelectAllCommand)
                If _dataGrid.CommandBindings IsNot Nothing Then
                    For i As Integer = 0 To _dataGrid.CommandBindings.Count - 1
                        Dim c = _dataGrid.CommandBindings(i)
                        If c IsNot Nothing AndAlso c.Command IsNot Nothing Then
                            If c.Command.ToString().Contains("SelectAll") Then
                                ' Leaving the loop right after RemoveAt matters, because removal
                                ' shifts later indices while the loop bound still uses the old
                                ' count.
                                _dataGrid.CommandBindings.RemoveAt(i)
                                Exit For
                            End If
                        End If
                    Next
                End If
                _dataGrid.CommandBindings.Add(cmdbind)
            Catch ex As Exception
                TraceLog.Logger.Warning(String.Format(CultureInfo.CurrentCulture, "Exception thrown in method {0}: {1}", "SetDataGrid", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Toggles the selection: with 5 items and 5 selected it unselects all, and with 3 of 5
        ''' selected it selects all. It does nothing for single-select references or an empty grid.
        ''' </summary>
        Private Sub SelectAllCommand(sender As Object, e As ExecutedRoutedEventArgs)
            Try
                If DataRef IsNot Nothing AndAlso DataRef.IsMultiselectAllowed Then
                    If _dataGrid IsNot Nothing AndAlso _dataGrid.Items IsNot Nothing AndAlso _dataGrid.Items.Count > 0 Then
                        If _dataGrid.SelectedItems IsNot Nothing Then
                            If _dataGrid.Items.Count = _dataGrid.SelectedItems.Count Then
                                _dataGrid.UnselectAll()
                                Exit Sub
                            End If
                        End If
                        _dataGrid.SelectAll()
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.Warning(String.Format(CultureInfo.CurrentCulture, "Exception thrown in method {0}: {1}", "SelectAllCommand", ex.Message))
            End Try
        End Sub
#End Region

#Region "Properties"
        Private _isOpen As Boolean
        Public Property IsOpen As Boolean
            Get
                Return _isOpen
            End Get
            Set(value As Boolean)
                SetValue(_isOpen, value, NameOf(IsOpen))
            End Set
        End Property

        Private _dataReference As DataReference
        Public Property DataRef As DataReference
            Get
                Return _dataReference
            End Get
            Set(value As DataReference)
                SetValue(_dataReference, value, NameOf(DataRef))
            End Set
        End Property

        Private _data As DataTable
        Public Property Data As DataTable
            Get
                Return _data
            End Get
            Set(value As DataTable)
                SetValue(_data, value, NameOf(Data))
            End Set
        End Property

        Private _selectedFilter As String
        ''' <summary>
        ''' Semicolon-joined key list written by OnFilterListChanged; setting it directly does not
        ''' change the key list.
        ''' </summary>
        Public Property SelectedFilter As String
            Get
                Return _selectedFilter
            End Get
            Set(value As String)
                SetValue(_selectedFilter, value, NameOf(SelectedFilter))
            End Set
        End Property

        Private _loading As Boolean
        ''' <summary>
        ''' True while the grid's selection is being set from "$selected" rows, so
        ''' OnDataReferenceSelectionChanged ignores those events.
        ''' </summary>
        Public Property Loading As Boolean
            Get
                Return _loading
            End Get
            Set(value As Boolean)
                SetValue(_loading, value, NameOf(Loading))
            End Set
        End Property

        Private _popupSize As Size
        Public WriteOnly Property PopupSize As Size
            Set(value As Size)
                SetValue(_popupSize, value, NameOf(Me.PopupSize))
            End Set
        End Property

        Private _serviceGuid As Guid
        Public Property ServiceGuid As Guid
            Get
                Return _serviceGuid
            End Get
            Set(value As Guid)
                SetValue(_serviceGuid, value, NameOf(ServiceGuid))
            End Set
        End Property

        Private _hasError As Visibility
        Public Property HasError As Visibility
            Get
                Return _hasError
            End Get
            Set(value As Visibility)
                SetValue(_hasError, value, NameOf(HasError))
            End Set
        End Property

        Private _withValidation As Visibility
        Public Property WithValidation As Visibility
            Get
                Return _withValidation
            End Get
            Set(value As Visibility)
                SetValue(_withValidation, value, NameOf(WithValidation))
            End Set
        End Property

        Private _withoutValidation As Visibility
        Public Property WithoutValidation As Visibility
            Get
                Return _withoutValidation
            End Get
            Set(value As Visibility)
                SetValue(_withoutValidation, value, NameOf(WithoutValidation))
            End Set
        End Property

        Private _valueList As List(Of String)
        ''' <summary>
        ''' Created on first read, so the getter never returns Nothing; OnFilterListChanged clears
        ''' and refills this same instance.
        ''' </summary>
        Public Overrides Property ValueList As List(Of String)
            Get
                If _valueList Is Nothing Then
                    _valueList = New List(Of String)
                End If
                Return _valueList
            End Get
            Set(value As List(Of String))
                SetValue(_valueList, value, NameOf(ValueList))
            End Set
        End Property
#End Region

#Region "Methods / Events"
        ''' <summary>
        ''' Rebuilds ValueList and SelectedFilter from the key list, re-marks rows and raises
        ''' SelectionChanged. The counter places a separator after every entry but the last: for
        ''' ["a","b","c"], last is 2, so ";" follows "a" and "b", giving "a;b;c". An empty list
        ''' gives an empty string.
        ''' </summary>
        Private Sub OnFilterListChanged()
            Dim converted As String = String.Empty
            Dim i As Integer
            Dim last As Integer = _filterList.Count - 1
            ValueList.Clear()
            For Each f As String In _filterList
                converted += f
                If i < last Then
                    converted += ";"
                    i += 1
                End If
                ValueList.Add(f)
            Next
            SelectedFilter = converted
            For Each row As DataRow In _data.Rows
                If TypeOf row("$key") IsNot DBNull Then
                    row("$selected") = _filterList.Contains(CType(row("$key"), String))
                End If
            Next
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Rebuilds the key list from the grid's selected rows, turning each "$key" into text. If
        ''' an item fails, for example one that is not a DataRowView, the error is logged and the
        ''' list keeps only the keys added before it.
        ''' </summary>
        Private Sub OnDataReferenceSelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            If Not Loading Then
                Try
                    _filterList.Clear()
                    For Each item As DataRowView In CType(sender, DataGrid).SelectedItems
                        _filterList.Add(item.Row("$key").ToString())
                    Next
                    OnFilterListChanged()
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Copies rows whose "$selected" equals the string "True" into the grid. In multi-select
        ''' mode it clears the grid selection and adds every match. Otherwise each match is assigned
        ''' in turn, so the last matching row ends up selected. Loading is cleared after the Try
        ''' block even when an error was logged, and Exit Try skips only the single-select loop.
        ''' </summary>
        Private Sub OnDataReferenceLoaded(sender As Object, e As RoutedEventArgs)
            Loading = True
            Try
                Dim grid = CType(sender, DataGrid)
                If DataRef.IsMultiselectAllowed Then
                    grid.SelectedItems().Clear()
                    For Each item As DataRowView In CType(grid.Items(), System.Collections.IEnumerable)
                        If item("$selected").Equals("True") Then
                            grid.SelectedItems.Add(item)
                        End If
                    Next
                    Exit Try
                End If
                For Each item As DataRowView In CType(grid.Items(), System.Collections.IEnumerable)
                    If item("$selected").Equals("True") Then
                        grid.SelectedItem = item
                    End If
                Next

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Loading = False
        End Sub

        Public Event SelectionChanged As EventHandler

        ''' <summary>
        ''' Replaces the base result with "No Entry Found!" only when keys are listed and none
        ''' matches a row key; one match is enough, so keys {"a","x"} with a row keyed "a" pass.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String
            Dim result As String = MyBase.Validate(propertyName)
            Dim found As Boolean
            If _data IsNot Nothing Then
                For Each row As DataRow In _data.Rows
                    If TypeOf row("$key") IsNot DBNull Then
                        If _filterList.Contains(CType(row("$key"), String)) Then
                            found = True
                        End If
                    End If
                Next
            End If
            If _filterList IsNot Nothing AndAlso Not found AndAlso _filterList.Count > 0 Then
                result = "No Entry Found!"
            End If
            Return result
        End Function

        ''' <summary>
        ''' Disposes the data table and clears the field; the disposing flag is not consulted.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            'vorgehen nach http://msdn.microsoft.com/en-us/library/553xz736.aspx
            If _data IsNot Nothing Then
                _data.Dispose()
                _data = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class


End Namespace
