' Backs a data-reference lookup whose selection is kept as rows in SelectedItems and as their keys
' in ValueList. Rows come from the part control wrapped in a DataView. SetSelectedFilter, which is
' also the SelectedFilter setter, parses a semicolon-separated key string and marks matching rows.
' The SelectedItems and SelectedObject setters take a selection from the editor and derive
' ValueList from the rows' "$key" values. SelectedFilter is not stored but is computed by joining
' ValueList, and each path resets and re-marks the "$selected" column.
Imports Visibility = System.Windows.Visibility
Imports System.Data
Imports System.Globalization
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Windows
Imports System.Windows.Controls


Namespace [Shared].Controls

    Friend Class DataReferenceComboBoxViewModel2
        Inherits DataFieldViewModel
        Implements ITempEditValueConsumer
        Implements IDisposable


#Region "Private fields"

        Private _partControl As IPartControl
        ''' <summary>
        ''' Value shown to the editor: the SelectedItems list itself when multi-select is allowed,
        ''' otherwise a single row or Nothing.
        ''' </summary>
        Private _selectedObject As Object
        Public Event SelectionChanged As EventHandler
#End Region

#Region "Constructors"

        Public Sub New(partControl As IPartControl, metadataField As DataPartField, selectedFilter As String, serviceGuid As Guid)
            MyBase.New(metadataField)
            Constructor(partControl, metadataField, selectedFilter, serviceGuid)
        End Sub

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
        ''' DataRef and _partControl must be set before LoadEntries, and Data must be loaded before
        ''' SetSelectedFilter can mark rows. Multi-select is copied once here; a null DataRef leaves
        ''' it False.
        ''' </summary>
        Private Sub Constructor(partControl As IPartControl, field As DataPartField, selectedFilterIn As String, serviceGuidIn As Guid)
            WithoutValidation = Visibility.Collapsed
            WithValidation = Visibility.Visible
            Dim t As New DataTable With {.Locale = CultureInfo.CurrentCulture}
            _data = New DataView(t)
            DataRef = field.DataReference
            _partControl = partControl
            _serviceGuid = serviceGuidIn
            _loading = True
            If DataRef IsNot Nothing Then
                IsMultiselectAllowed = DataRef.IsMultiselectAllowed
            End If
            LoadEntries(Nothing)
            SetSelectedFilter(selectedFilterIn)
        End Sub

        Private Sub LoadEntries(filter As IExpression)
            Dim dataTable As DataTable = _partControl.GetDataFromDataReference(DataRef, String.Empty, filter)
            Data = New DataView(dataTable)
        End Sub

        ''' <summary>
        ''' Empty segments are dropped, so "a;;b" gives keys "a" and "b". Every row is unmarked,
        ''' then marked and added when its key is listed, so SelectedItems follows view order, not
        ''' key order. Fields are changed directly, so SelectionChanged is not raised. With Data
        ''' Nothing, only SelectedItems is cleared and ValueList keeps its old keys.
        ''' </summary>
        Public Sub SetSelectedFilter(selectedFilterIn As String)
            SelectedItems.Clear()
            If Data IsNot Nothing Then
                ValueList.Clear()
                If Not String.IsNullOrEmpty(selectedFilterIn) Then
                    ValueList.AddRange(selectedFilterIn.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries))
                End If
                For Each row As DataRowView In Data
                    row("$selected") = False
                    If (row("$key") IsNot Nothing) AndAlso (Not TypeOf row("$key") Is DBNull) AndAlso ValueList.Contains(CType(row("$key"), String)) Then
                        row("$selected") = True
                        SelectedItems.Add(row)
                    End If
                Next
                ' In multi-select mode _selectedObject shares the SelectedItems instance, so later
                ' Clear or Add calls on SelectedItems show through it.
                If IsMultiselectAllowed Then
                    _selectedObject = SelectedItems
                Else
                    If SelectedItems.Count > 0 Then
                        _selectedObject = SelectedItems(0)
                    Else
                        _selectedObject = Nothing
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Hides the two bookkeeping columns. When the data reference defines a field with the
        ''' column's name, that field's title becomes the header; otherwise the header is left
        ''' unchanged.
        ''' </summary>
        Public Sub HandleColumn(column As DevExpress.Xpf.Grid.GridColumn)
            Select Case column.FieldName
                Case "$key"
                    column.Visible = False
                Case "$selected"
                    column.Visible = False
            End Select

            If DataRef Is Nothing Then Exit Sub
            If DataRef.Fields Is Nothing Then Exit Sub
            Dim field = DataRef.Fields.TryGetItem(column.FieldName)
            If field Is Nothing Then Exit Sub
            column.Header = field.Title
        End Sub

#End Region


#Region "Properties"
        Private _isMultiselectAllowed As Boolean
        Public Property IsMultiselectAllowed As Boolean
            Get
                Return _isMultiselectAllowed
            End Get
            Set(value As Boolean)
                SetValue(_isMultiselectAllowed, value, NameOf(IsMultiselectAllowed))
            End Set
        End Property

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

        Private _data As DataView
        Public Property Data As DataView
            Get
                Return _data
            End Get
            Set(value As DataView)
                SetValue(_data, value, NameOf(Data))
            End Set
        End Property

        Private _selectedItems As List(Of Object)
        ''' <summary>
        ''' The setter replaces the selection: it unmarks all rows, then marks each given row and
        ''' collects its non-null key into ValueList. It raises SelectionChanged even when the list
        ''' equals the old one. Each item must be a DataRowView, or the loop's cast fails.
        ''' </summary>
        Public Property SelectedItems As List(Of Object)
            Get
                If _selectedItems Is Nothing Then _selectedItems = New List(Of Object)()
                Return _selectedItems
            End Get
            Set(value As List(Of Object))
                SetValue(_selectedItems, value, NameOf(SelectedItems))

                ValueList.Clear()

                If Data IsNot Nothing Then
                    For Each item As DataRowView In Data
                        item("$selected") = False
                    Next
                End If
                If _selectedItems IsNot Nothing Then
                    For Each item As DataRowView In _selectedItems
                        item("$selected") = True
                        If (item("$key") IsNot Nothing) AndAlso (Not TypeOf item("$key") Is DBNull) Then
                            ValueList.Add(CType(item("$key"), String))
                        End If
                    Next
                End If

                RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Accepts one row or a List(Of Object) of rows and normalises either to a fresh list; any
        ''' other value, Nothing included, becomes an empty selection. If the result matches
        ''' SelectedItems element by element in order, it returns early and raises no
        ''' SelectionChanged.
        ''' </summary>
        Public Property SelectedObject As Object
            Get
                Return _selectedObject
            End Get
            Set(value As Object)
                SetValue(_selectedObject, value, NameOf(SelectedObject))

                Dim lstClean As List(Of Object) = New List(Of Object)

                If (TypeOf (_selectedObject) Is DataRowView) Then
                    lstClean.Add(_selectedObject)
                ElseIf (TypeOf (_selectedObject) Is List(Of Object)) Then
                    lstClean.AddRange(TryCast(_selectedObject, List(Of Object)))
                End If

                If Enumerable.SequenceEqual(SelectedItems, lstClean) Then Return

                SelectedItems = lstClean
            End Set
        End Property

        ''' <summary>
        ''' Computed on each read, so ValueList ["a","b"] gives "a;b"; setting it re-parses through
        ''' SetSelectedFilter.
        ''' </summary>
        Public Property SelectedFilter As String
            Get
                If ValueList IsNot Nothing Then
                    Return String.Join(";", ValueList)
                Else
                    Return String.Empty
                End If
            End Get
            Set(value As String)
                SetSelectedFilter(value)
            End Set
        End Property

        Private _loading As Boolean
        Public Property Loading As Boolean
            Get
                Return _loading
            End Get
            Set(value As Boolean)
                SetValue(_loading, value, NameOf(Loading))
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
        ''' Created lazily so the getter never returns Nothing; every selection path clears and
        ''' refills this same instance.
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

#Region "Methods/Events"

        ''' <summary>
        ''' Error only when at least one key is listed and none matches a row key in the view.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String
            Dim result As String = MyBase.Validate(propertyName)
            Dim found As Boolean
            If _data IsNot Nothing Then
                For Each row As DataRowView In Data
                    If TypeOf row("$key") IsNot DBNull Then
                        If ValueList.Contains(CType(row("$key"), String)) Then
                            found = True
                        End If
                    End If
                Next
            End If
            If ValueList IsNot Nothing AndAlso Not found AndAlso ValueList.Count > 0 Then
                result = "No Entry Found!"
            End If
            Return result
        End Function

        ''' <summary>
        ''' Disposes the DataView held in Data and clears the field.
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

        ''' <summary>
        ''' Routes the editor's pending value through SelectedObject, so it gets the same
        ''' normalisation and early return.
        ''' </summary>
        Public Sub SetTempValue(newValue As Object) Implements ITempEditValueConsumer.SetTempValue
            SelectedObject = newValue
        End Sub

#End Region

    End Class

End Namespace
