' Supplies the state a list grid column binds to. Each column joins a display field and part from
' the list layout with an optional edit field, edit part and edit part view model, and most
' properties fall back to a fixed default when one of these is Nothing. Data class support is
' built lazily by GetDataClassViewModel, which the constructor calls once and which subscribes to
' events on the view model it creates; Release removes those subscriptions. The DataField property
' is assigned after construction and supplies the live cell view model, from which the data type,
' function command and combobox entries are taken. A second small type carries an image alongside
' a text list item.
Imports System.Collections.ObjectModel
Imports System.Windows.Input
Imports System.Windows.Media
Imports DevExpress.Xpf.CodeView
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View


Namespace PartControls.List.View
Public Class ListColumnViewModel
    Inherits ViewModelBase

    Private ReadOnly _partControl As IPartControl
    Private ReadOnly _displayField As FieldElement
    Private ReadOnly _displayPart As Part
    Private ReadOnly _editField As DataPartField
    Private ReadOnly _editPart As DataEditPart
    Private ReadOnly _isEditingAllowed As Boolean
    ''' <summary>
    ''' Nothing until the DataField setter runs, so DataTypeSimple, FunctionButtonCommand and
    ''' GetEditDataClassViewModel fall back or return Nothing before then.
    ''' </summary>
    Private _dataField As DataFieldViewModel
    Private ReadOnly _editPartViewModel As DataEditPartViewModel

    Private _comboboxEntries As ObservableCollection(Of DataFieldComboBoxEntry)
    ''' <summary>
    ''' Filled only by the DataClassLookup getter; it is not created by GetDataClassViewModel.
    ''' </summary>
    Private _dataClassLookup As DataClassLookup
    ''' <summary>
    ''' Cache shared by GetDataClassViewModel, CreateDataClassViewModel and Release; Release sets it
    ''' back to Nothing.
    ''' </summary>
    Private _dataClassViewModel As DataClassViewModel
    ''' <summary>
    ''' Cache for PathShared, filled on first read.
    ''' </summary>
    Private _pathShared As String
    Private _displayTemplateName As String
    Private _displayTemplate As System.Windows.Controls.ControlTemplate
    Private _autoFilterRowIsReadOnly As Boolean

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ListColumnViewModel"/> class.
    ''' </summary>
    ''' <param name="partControl">The part control.</param>
    ''' <param name="displayField">The display field.</param>
    ''' <param name="displayPart">The display part.</param>
    ''' <param name="isEditingAllowed">if set to <c>true</c> [is editing allowed].</param>
    ''' <param name="editField">The edit field.</param>
    ''' <param name="editPart">The edit part.</param>
    ''' <param name="editPartViewModel">The part view model.</param>
    Friend Sub New(partControl As IPartControl, displayField As FieldElement, displayPart As Part, isEditingAllowed As Boolean, editField As DataPartField, editPart As DataEditPart, editPartViewModel As DataEditPartViewModel)
        _partControl = partControl
        _displayField = displayField
        _displayPart = displayPart
        ' IsReadOnly returns False, so this stores the isEditingAllowed argument unchanged; it
        ' reads no other field, so calling it before the remaining assignments is harmless.
        _isEditingAllowed = isEditingAllowed AndAlso Not IsReadOnly
        _editField = editField
        _editPart = editPart
        _editPartViewModel = editPartViewModel
        ' Created here so the DataField setter can clear and refill it with no null check; the
        ' instance stays the same unless the ComboboxEntries setter replaces it.
        ComboboxEntries = New ObservableCollection(Of DataFieldComboBoxEntry)()
        ' Called for its side effect: when the edit field names a data class, the data class view
        ' model is built and its events hooked at once. The return value is discarded.
        GetDataClassViewModel()
    End Sub

    ''' <summary>
    ''' Display template name
    ''' </summary>
    Public Property DisplayTemplateName() As String
        Get
            Return _displayTemplateName
        End Get
        Set(value As String)
            ' No change notification is raised here or in DisplayTemplate, so bindings only see a
            ' value that is present when they read it.
            _displayTemplateName = value
        End Set
    End Property

    Public Property DisplayTemplate() As System.Windows.Controls.ControlTemplate
        Get
            Return _displayTemplate
        End Get
        Set(value As System.Windows.Controls.ControlTemplate)
            _displayTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared application path
    ''' </summary>
    Public ReadOnly Property PathShared As String
        Get
            If String.IsNullOrEmpty(_pathShared) Then
                ' Nothing and empty both trigger this read, so an empty provider path is fetched
                ' again on every access.
                _pathShared = ApplicationContextProvider.PathShared
            End If
            Return _pathShared
        End Get
    End Property

    ''' <summary>
    ''' Returns the name of the display field
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            If _displayField IsNot Nothing Then
                Return _displayField.Name
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' The name of the display field in brackets: [{...}]
    ''' </summary>
    Public ReadOnly Property FieldName() As String
        Get
            ' For a display field named "Amount" this gives "[Amount]"; with no display field it
            ' gives "[]".
            Return "[" & Name & "]"
        End Get
    End Property

    ''' <summary>
    ''' Returns the title of the display field
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            If _displayField IsNot Nothing Then
                Return _displayField.Title
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Returns the max length of the edit field
    ''' </summary>
    Public ReadOnly Property MaxLength() As Integer
        Get
            If _editField Is Nothing Then Return 0
            Return _editField.MaxLength
        End Get
    End Property

    ''' <summary>
    ''' Returns the "Width" property of the <see cref="FieldElement"></see>, or 150 if there is no display field.
    ''' </summary>
    Public ReadOnly Property Width() As Integer
        Get
            If _displayField IsNot Nothing Then
                Return _displayField.Width
            End If
            ' Fallback width used only when the column has no display field.
            Return 150
        End Get
    End Property


    ''' <summary>
    ''' Returns true if editing is allowed for this column
    ''' </summary>
    Public ReadOnly Property AllowEditing() As DevExpress.Utils.DefaultBoolean
        Get
            ' if we do not have a field, we do not allow editing
            If _displayField IsNot Nothing AndAlso _editPart IsNot Nothing AndAlso _editField IsNot Nothing Then
                ' show a read-only cell if the EditPart does not allow you to edit the part
                If _editPart.NavigationPartEditMode = Enumerations.ListPartEditMode.None Then
                    Return DevExpress.Utils.DefaultBoolean.False
                End If
                ' image fields cannot be edited
                If _editField.DataType = DataTypeDataRecord.Image Or _editField.DataType = DataTypeDataRecord.Blob Or _editField.DataType = DataTypeDataRecord.ShortBlob Then
                    Return DevExpress.Utils.DefaultBoolean.False
                End If
                ' Editing is offered only when both types reduce to the same DataTypeSimple and
                ' the edit field is writable. For example, an extended type and a data-record type
                ' that both map to the same simple type pass, while a mismatch falls through to
                ' False.
                If Conversion.DataTypeExtendedToSimple(_displayField.DataType) = Conversion.DataTypeDataRecordToSimple(_editField.DataType) Then
                    If Not _editField.IsReadOnly Then
                        Return DevExpress.Utils.DefaultBoolean.True
                    End If
                End If
            End If
            ' Reached when any of display field, edit part or edit field is missing, when the
            ' types differ, or when the edit field is read-only. DefaultBoolean.Default is never
            ' returned.
            Return DevExpress.Utils.DefaultBoolean.False
        End Get
    End Property

    ''' <summary>
    ''' Returns true if the value of this column or the client cell is allowed to be set to null
    ''' </summary>
    Public ReadOnly Property AllowNullInput() As Boolean
        Get
            ' if we do not have a field, we allow null
            If _editField Is Nothing Then
                Return True
            End If
            ' A mandatory edit field forbids null. Any other edit field allows it.
            Return Not _editField.IsMandatory
        End Get
    End Property


    ''' <summary>
    ''' Returns true if the column should be visible in the ColumnChooser
    ''' </summary>
    Public ReadOnly Property ShowInColumnChooser As Boolean
        Get
            If Me._displayField Is Nothing Then
                Return False
            End If
            ' Only Automatic visibility is excluded, so Hidden and Visible fields with read
            ' permission are both listed. IsVisible, by contrast, requires exactly Visible.
            If (Not Me._displayField.HasReadPermission) OrElse (Me._displayField.Visibility = Enumerations.Visibility.Automatic) Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns true if editing is allowed
    ''' </summary>
    Public ReadOnly Property IsEditingAllowed As Boolean
        Get
            ' Fixed at construction; later changes to the edit part do not affect it.
            Return _isEditingAllowed
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the combo box is extensible.
    ''' </summary>
    Public ReadOnly Property IsExtensible() As Boolean
        Get
            Return DataFieldComboboxHelper.IsFieldExtensible(_editField)
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the combo box is mandatory.
    ''' </summary>
    Public ReadOnly Property IsMandatory() As Boolean
        Get
            If _editField Is Nothing Then
                ' Nothing converts to False for a Boolean return, so a column without an edit
                ' field reports not mandatory.
                Return Nothing
            End If
            Return _editField.IsMandatory
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the column is read-only.
    ''' </summary>
    Public ReadOnly Property IsReadOnly As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns true if the field should be visible
    ''' </summary>
    Public Property IsVisible As Boolean
        Get
            If _displayField Is Nothing Then
                Return False
            End If
            ' Automatic and Hidden both give False here, as does a field without read permission.
            If (Not _displayField.HasReadPermission) OrElse (_displayField.Visibility <> Enumerations.Visibility.Visible) Then
                Return False
            End If
            Return True
        End Get
        Set(value As Boolean)
            ' The setter assumes _displayField and _displayPart are not Nothing. HasChanges is set
            ' only when the visibility actually changes, so assigning the current value does not
            ' mark the part dirty; assigning False to an Automatic field turns it into Hidden and
            ' does mark it.
            If value Then
                If _displayField.Visibility <> Enumerations.Visibility.Visible Then
                    _displayField.Visibility = Enumerations.Visibility.Visible
                    _displayPart.HasChanges = True
                End If
            Else
                If _displayField.Visibility <> Enumerations.Visibility.Hidden Then
                    _displayField.Visibility = Enumerations.Visibility.Hidden
                    _displayPart.HasChanges = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the data type
    ''' </summary>
    Public ReadOnly Property DataTypeSimple As DataTypeSimple
        Get
            ' Precedence is the live cell view model, then the edit field, then the display field.
            ' The first one present decides the type.
            If Me.DataField IsNot Nothing Then
                Return Conversion.DataTypeDataRecordToSimple(Me.DataField.DataType)
            End If

            If Me._editField IsNot Nothing Then
                Return Conversion.DataTypeDataRecordToSimple(Me._editField.DataType)
            End If

            If Me._displayField IsNot Nothing Then
                Return Conversion.DataTypeExtendedToSimple(Me._displayField.DataType)
            End If

            ' Fallback when the column has none of the three sources.
            Return Enumerations.DataTypeSimple.String
        End Get
    End Property

    Public Function GetImageResourcePath(ByVal imageName As String) As String
        ' For a shared path S and the name " Save ", the result is S\Bitmaps\UI\Save.png. The name
        ' is trimmed and ".png" is appended.
        If String.IsNullOrEmpty(imageName) Then
            Return String.Empty
        End If
        Dim imagePath = IO.Path.Combine(PathShared, "Bitmaps\UI")
        imagePath = IO.Path.Combine(imagePath, imageName.Trim() & ".png")

        Return imagePath
    End Function

    ''' <summary>
    ''' Returns the format mask of the date field
    ''' </summary>
    Public Property DateMask() As String
        Get
            ' Recomputed from DataTypeSimple on each read, so the mask follows DataField once that
            ' is set. The setter discards its value and only raises change notification so
            ' bindings re-read this getter, the same pattern used by the other command and
            ' visibility setters below.
            Return PartHelper.GetDateTimeMask(DataTypeSimple)
        End Get
        Set(value As String)
            OnPropertyChanged("DateMask")
        End Set
    End Property

    ''' <summary>
    ''' Returns the segment's DataClass
    ''' </summary>
    Public ReadOnly Property DataClass() As DataClass
        Get
            If _editField Is Nothing Then
                Return Nothing
            End If
            ' Read straight from the edit field on each call, with no caching.
            Return _editField.DataClass
        End Get
    End Property

    Friend ReadOnly Property DataClassLookup As DataClassLookup
        Get
            ' A Nothing result is not cached, so the edit field and its DataClass are checked
            ' again on every read until a lookup can be built.
            If _dataClassLookup IsNot Nothing Then
                Return _dataClassLookup
            End If

            If _editField Is Nothing Then
                Return Nothing
            End If
            If _editField.DataClass Is Nothing Then
                Return Nothing
            End If

            ' Built at most once per column from the part control and the edit field's data class,
            ' then reused.
            _dataClassLookup = New DataClassLookup(_partControl, _editField.DataClass)
            Return _dataClassLookup
        End Get
    End Property

    Friend ReadOnly Property DataClassViewModel As DataClassViewModel
        Get
            ' Returns only the cached instance, and unlike GetDataClassViewModel it never creates
            ' one. It is Nothing after Release.
            Return _dataClassViewModel
        End Get
    End Property

    Public ReadOnly Property FunctionButtonImageSource As Object
        Get
            If _editField Is Nothing Then Return Nothing
            Dim imagePath = ""
            If Not String.IsNullOrEmpty(_editField.FunctionImageName) Then
                ' Follows the same path rule as GetImageResourcePath, but it reads
                ' ApplicationContextProvider directly instead of the cached PathShared.
                imagePath = IO.Path.Combine(ApplicationContextProvider.PathShared, "Bitmaps\UI")
                imagePath = IO.Path.Combine(imagePath, _editField.FunctionImageName.Trim() & ".png")
            End If

            If String.IsNullOrEmpty(imagePath) Then Return Nothing
            ' The image object comes from ImageCache, so the binding receives that object rather
            ' than a file path.
            Return ImageCache.GetImage(imagePath)
        End Get
    End Property

    Public ReadOnly Property FunctionButtonFunctionName() As String
        Get
            If _editField Is Nothing Then
                Return Nothing
            End If
            Return _editField.FunctionName
        End Get
    End Property

    Public ReadOnly Property FunctionButtonFunctionTitle() As String
        Get
            If _editField Is Nothing Then
                Return Nothing
            End If

            ' Nothing means the function set could not be reached. The empty string below means
            ' the set exists but has no function under the edit field's function name.
            If _editPart Is Nothing Then
                Return Nothing
            End If
            If _editPart.FunctionSet Is Nothing Then
                Return Nothing
            End If

            If _editPart.FunctionSet.Functions Is Nothing Then
                Return Nothing
            End If
            ' Looked up by the edit field's function name within the edit part's function set.
            Dim function_ = _editPart.FunctionSet.Functions.TryGetItem(_editField.FunctionName)
            If function_ Is Nothing Then
                Return String.Empty
            End If
            Return function_.Title
        End Get
    End Property

    Public Property FunctionButtonCommand() As DelegateCommand
        Get
            If Me.DataField Is Nothing Then
                Return Nothing
            End If

            ' The command belongs to the current cell view model, so it changes when DataField is
            ' reassigned. Bindings pick this up only after notification is raised for this
            ' property.
            Return Me.DataField.FunctionButtonCommand
        End Get
        Set(value As DelegateCommand)
            OnPropertyChanged("FunctionButtonCommand")
        End Set
    End Property

    Public Property IsFunctionButtonVisible() As Boolean
        Get
            ' Depends only on a non-empty function name, so the button can be visible while
            ' FunctionButtonFunctionTitle is empty.
            Return Not String.IsNullOrEmpty(FunctionButtonFunctionName)
        End Get
        Set(value As Boolean)
            OnPropertyChanged("IsFunctionButtonVisible")
        End Set
    End Property

    Public Property IsContextButtonVisible() As Boolean
        Get
            If _editField Is Nothing Then
                ' Each Nothing return here converts to False, so the button shows only when the
                ' data class function set holds at least one function.
                Return Nothing
            End If
            If _editField.DataClass Is Nothing Then
                Return Nothing
            End If
            If _editField.DataClass.FunctionSet Is Nothing Then
                Return Nothing
            End If
            If _editField.DataClass.FunctionSet.Functions Is Nothing Then
                Return Nothing
            End If
            If _editField.DataClass.FunctionSet.Functions.Count > 0 Then
                Return True
            End If
            Return False
        End Get
        Set(value As Boolean)
            OnPropertyChanged("IsContextButtonVisible")
        End Set
    End Property

    Public Property IsSearchButtonVisible() As Boolean
        Get
            If _editField Is Nothing Then
                Return False
            End If
            If _editField.DataClass Is Nothing Then
                Return False
            End If
            ' Reading this getter can create the data class view model and hook its events as a
            ' side effect.
            Dim viewModel = GetDataClassViewModel()
            If viewModel Is Nothing Then
                Return False
            End If
            ' Fields whose data class view model is used for the extension name get no search
            ' button.
            If viewModel.Usage = FieldUsage.ExtensionName Then
                Return False
            End If
            Return True
        End Get
        Set(value As Boolean)
            OnPropertyChanged("IsSearchButtonVisible")
        End Set
    End Property

    Public Property ComboboxEntries() As ObservableCollection(Of DataFieldComboBoxEntry)
        Get
            Return _comboboxEntries
        End Get
        Set(value As ObservableCollection(Of DataFieldComboBoxEntry))
            ' Replacing the collection raises notification, whereas the DataField setter refills
            ' the existing instance in place.
            _comboboxEntries = value
            OnPropertyChanged("ComboboxEntries")
        End Set
    End Property

    ''' <summary>
    ''' The field on the server
    ''' </summary>
    Public ReadOnly Property InternalName() As String
        Get
            ' Same value as Name, which is the display field's name.
            Return Me.Name
        End Get
    End Property

    ''' <summary>
    ''' Returns the <see cref="FieldElement">FieldElement</see>
    ''' </summary>
    Public ReadOnly Property DisplayField As FieldElement
        Get
            Return _displayField
        End Get
    End Property

    ''' <summary>
    ''' Returns the <see cref="DataPartField">DataPartField</see>
    ''' </summary>
    Public ReadOnly Property EditField() As DataPartField
        Get
            Return _editField
        End Get
    End Property

    ''' <summary>
    ''' Returns the <see cref="DataEditPart">DataEditPart</see>
    ''' </summary>
    Public ReadOnly Property EditPart() As DataEditPart
        Get
            Return _editPart
        End Get
    End Property

    Friend ReadOnly Property EditPartViewModel() As DataEditPartViewModel
        Get
            Return _editPartViewModel
        End Get
    End Property

    Friend Property DataField() As DataFieldViewModel
        Get
            Return _dataField
        End Get
        Set(value As DataFieldViewModel)
            _dataField = value

            ' Only combobox cell view models refresh the entries. Assigning any other type leaves
            ' the previous entries in place.
            Dim comboboxDataField = TryCast(_dataField, DataFieldComboboxViewModel)
            If comboboxDataField IsNot Nothing Then
                ' Cleared before the copy so entries from an earlier combobox view model are not
                ' kept alongside the new ones.
                ComboboxEntries.Clear()
                ComboboxEntries.AddRange(comboboxDataField.Entries)
            End If
            OnPropertyChanged("DataField")
        End Set
    End Property

    Public Property ContextDataClassCommand As ICommand
        Get
            ' The context command comes from the parent data class view model found through the
            ' current segment cell, not from this column's own data class view model.
            Dim vm = GetEditDataClassViewModel()
            If vm Is Nothing Then
                Return Nothing
            End If
            Return vm.ContextDataClassCommand
        End Get
        Set(value As ICommand)
            OnPropertyChanged("ContextDataClassCommand")
        End Set
    End Property

    Public Property QueryCommand As ICommand
        Get
            ' Reading DataClassLookup here creates and caches the lookup when the edit field has a
            ' data class. TryCast yields Nothing if its QueryCommand is not an ICommand.
            If (Me.DataClassLookup Is Nothing) Then
                Return Nothing
            End If
            Return TryCast(Me.DataClassLookup.QueryCommand, ICommand)
        End Get
        Set(value As ICommand)
            OnPropertyChanged("QueryCommand")
        End Set
    End Property

    Public Property SearchDataClassCommand() As ICommand
        Get
            ' Like IsSearchButtonVisible, this may create and hook the data class view model on
            ' first read.
            Dim viewModel = GetDataClassViewModel()
            If viewModel Is Nothing Then
                Return Nothing
            End If
            Return viewModel.SearchDataClassCommand
        End Get
        Set(value As ICommand)
            OnPropertyChanged("SearchDataClassCommand")
        End Set
    End Property

    Public Property AutoFilterRowIsReadOnly As Boolean
        Get
            Return _autoFilterRowIsReadOnly
        End Get
        Set(value As Boolean)
            _autoFilterRowIsReadOnly = value
            OnPropertyChanged("AutoFilterRowIsReadOnly")
        End Set
    End Property

    Friend Function GetDataClassViewModel() As DataClassViewModel
        ' Returns the cached view model when there is one, so repeated calls hook the events only
        ' once.
        If _dataClassViewModel IsNot Nothing Then
            Return _dataClassViewModel
        End If

        If _editField Is Nothing Then
            Return Nothing
        End If
        ' A column whose edit field names no data class gets no data class view model.
        If String.IsNullOrEmpty(_editField.DataClassFullName) Then
            Return Nothing
        End If

        ' load ext data class field
        Dim extField As DataPartField = Nothing
        If _editPart IsNot Nothing AndAlso Not String.IsNullOrEmpty(_editField.DataClassExtField) Then
            ' The extension field is resolved by name among the edit part's fields. When the name
            ' is unknown, it is cleared on the edit field itself, which also changes the edit
            ' field seen by other users of that object.
            extField = _editPart.Fields.TryGetItem(_editField.DataClassExtField)
            If extField Is Nothing Then
                ' the extension field name has been deleted on the server. set it to nothing
                _editField.DataClassExtField = Nothing
            End If
        End If

        ' create new data class view model
        _dataClassViewModel = New DataClassViewModel(_partControl, _editField, extField, _dataClassLookup, DirectCast(_editPartViewModel, PartViewModelBase), False)
        ' Each AddHandler here is matched by a RemoveHandler in Release. Without Release, the data
        ' class view model and its fields keep references to this column.
        AddHandler _dataClassViewModel.ShowSearchDialog, AddressOf OnShowSearchDialog
        If _dataClassViewModel.Field1 IsNot Nothing Then
            AddHandler _dataClassViewModel.Field1.PropertyChanged, AddressOf OnDataField1PropertyChanged
        End If
        If _dataClassViewModel.Field2 IsNot Nothing Then
            AddHandler _dataClassViewModel.Field2.PropertyChanged, AddressOf OnDataField2PropertyChanged
        End If

        Return _dataClassViewModel
    End Function

    Private Sub OnDataField1PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        Try
            ' Only changes to "Value" are handled, compared without regard to case; other property
            ' notifications are ignored.
            If Not String.Equals(e.PropertyName, "Value", StringComparison.InvariantCultureIgnoreCase) Then
                Return
            End If
            If Me.DataField Is Nothing Then
                Return
            End If

            Dim dataFieldViewModel = TryCast(sender, DataFieldViewModel)
            If dataFieldViewModel Is Nothing Then
                Return
            End If
            ' The value is copied only when the changed field has the same name as this column's
            ' cell view model, compared without regard to case.
            If Not String.Equals(dataFieldViewModel.Name, Me.DataField.Name, StringComparison.InvariantCultureIgnoreCase) Then
                Return
            End If

            Me.DataField.Value = dataFieldViewModel.Value
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failure here does not propagate back to the
            ' code that raised PropertyChanged.
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Sub OnDataField2PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)

    End Sub

    Private Sub OnShowSearchDialog(sender As Object, e As ShowSearchDialogEventArgs)
        ' The request is forwarded only when the part control is a PartControlBase. For other part
        ' controls the event is dropped.
        Dim partControlBase = TryCast(_partControl, PartControlBase)
        If partControlBase IsNot Nothing Then
            partControlBase.ShowSearchDialog(sender, e)
        End If
    End Sub

    Friend Function GetEditDataClassViewModel() As DataClassViewModel
        Dim parentDataClassModel As DataClassViewModel = Nothing

        If _editField IsNot Nothing Then
            If Not String.IsNullOrEmpty(_editField.DataClassFullName) Then
                ' Only a segment cell view model can supply the parent. For any other DataField,
                ' or when there is no data class, the result stays Nothing.
                Dim dataEditSegmentViewModel = TryCast(DataField, DataClassSegmentViewModel)
                If dataEditSegmentViewModel IsNot Nothing Then
                    ' The result is whatever parentDataClassModel holds after this call. It
                    ' remains Nothing unless the call assigns it.
                    dataEditSegmentViewModel.RaiseGetParent(DataField, parentDataClassModel)
                End If
            End If
        End If

        Return parentDataClassModel
    End Function

    ''' <summary>
    ''' Creates a data class view model representing the data class being configured
    ''' on a segment.
    ''' </summary>
    ''' <returns>A data class view model representing the data class being configured in a segment,
    ''' or Nothing if no data class was configured.</returns>
    Friend Function CreateDataClassViewModel() As DataClassViewModel
        ' Returns the cached instance when one exists, so this never builds a second view model
        ' for the same column.
        Return GetDataClassViewModel()
    End Function

    Friend Sub Release()
        ' Safe to call more than once, because after the first call the cached view model is
        ' Nothing and nothing further happens.
        If _dataClassViewModel IsNot Nothing Then
            RemoveHandler _dataClassViewModel.ShowSearchDialog, AddressOf OnShowSearchDialog
            If _dataClassViewModel.Field1 IsNot Nothing Then
                RemoveHandler _dataClassViewModel.Field1.PropertyChanged, AddressOf OnDataField1PropertyChanged
            End If
            If _dataClassViewModel.Field2 IsNot Nothing Then
                RemoveHandler _dataClassViewModel.Field2.PropertyChanged, AddressOf OnDataField2PropertyChanged
            End If
            ' Cleared so that a later GetDataClassViewModel call builds a fresh view model and
            ' hooks it again.
            _dataClassViewModel = Nothing
        End If
    End Sub
End Class

''' <summary>
''' A text list item that also carries a bitmap. Raw value, display text and alignment are passed to
''' the base item unchanged.
''' </summary>
Public Class ListPartImageItem
    Inherits ListPartTextItem

    Private ReadOnly _image As Imaging.BitmapImage

    Public Sub New(rawValue As Object, value As String, alignment As Enumerations.Alignment, image As Imaging.BitmapImage)
        MyBase.New(rawValue, value, alignment)
        ' The image is fixed at construction and exposed read-only through Image.
        _image = image
    End Sub

    Public ReadOnly Property Image As Imaging.BitmapImage
        Get
            Return _image
        End Get
    End Property

End Class
End Namespace
