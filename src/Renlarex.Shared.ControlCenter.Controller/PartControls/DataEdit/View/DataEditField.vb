' Builds and manages one field of a data edit part. From the field metadata it picks a data field
' view model and a factory for the matching WPF control, registers the view model with the main
' view model, and keeps layout state such as position, edit mode and adornment. The control is
' built on the UI dispatcher, either during construction or later through
' DeffredDataFieldControlCreationIfRequired when the field name is in the hidden set. The factory
' is cleared on first use, so it runs at most once. A nested wrapper stands in for the control
' until it exists and replays a pending view model assignment once DataFieldControl is set. Value
' changes of certain named fields are copied onto the main view model, and the main view model's
' State drives IsAdorned.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports Renlarex.Core.Logging
Imports Renlarex.[Shared].Presentation.Core
Imports Renlarex.[Shared].Presentation.Infrastructure
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared]
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].Controls
Imports System.Threading.Tasks
Imports Extensions = Renlarex.[Shared].Presentation.Infrastructure.Extensions

Namespace PartControls.DataEdit.View
    Partial Friend Class DataEditField
        Inherits ViewModelBase
        Implements IAsyncInitializedViewModel


#Region "Private attributes (mainly constructor parameters)"

        ''' <summary>
        ''' Field description that decides which view model and control Initialize builds; the
        ''' constructor rejects Nothing.
        ''' </summary>
        Private ReadOnly _metadata As DataEditPartField
        ''' <summary>
        ''' Stored without a null check and only exposed through Metadata2, so it may be Nothing.
        ''' </summary>
        Private ReadOnly _metadata2 As DataEditPartField

#End Region

#Region "Own attributes used while runtime to associate the field to its view or needed for public properties"

        Private _mainViewModel As DataEditPartViewModel

        ''' <summary>
        ''' Set from the constructor without a null check, so it may be Nothing.
        ''' </summary>
        Private _pageViewModel As DataEditPage

        ''' <summary>
        ''' May be Nothing; OnDataFieldPropertyChanged checks for that before recalculating group
        ''' visibility, but BuildCustomizationCaption dereferences it directly.
        ''' </summary>
        Private _groupViewModel As DataEditGroup

        ''' <summary>
        ''' After Initialize this list holds exactly one view model, the one chosen from the
        ''' metadata.
        ''' </summary>
        Private _myDataFields As List(Of DataFieldViewModel)

        ''' <summary>
        ''' Stays Nothing until CreateDataFieldControlIfNotCreated publishes the built control.
        ''' </summary>
        Private _dataFieldControl As FrameworkElement = Nothing

        Private _createDataControlTask As DispatcherOperation(Of FrameworkElement)

        ''' <summary>
        ''' Control factory assigned in Initialize. It is reset to Nothing just before it runs, so
        ''' Nothing means creation has already started or finished.
        ''' </summary>
        Private _createDataControlFunc As Func(Of FrameworkElement)

        ''' <summary>
        ''' When assigned, it is applied to the new control before DataFieldControl is set, so
        ''' listeners only see a configured control.
        ''' </summary>
        Private _setViewModel As Action(Of FrameworkElement)

        ''' <summary>
        ''' True when the field name is in the hidden set; control creation then waits for
        ''' DeffredDataFieldControlCreationIfRequired.
        ''' </summary>
        Private _shouldCreateControlDeffred As Boolean

#End Region

#Region "Constructor"

        ''' <summary>
        ''' metadata and mainViewModel are required; metadata2, pageViewModel, groupViewModel and
        ''' hiddenFieldsInDxConfig may be Nothing. All fields are assigned before Initialize runs
        ''' because Initialize reads _metadata and _mainViewModel.
        ''' </summary>
        Public Sub New(metadata As DataEditPartField, metadata2 As DataEditPartField, mainViewModel As DataEditPartViewModel, pageViewModel As DataEditPage, groupViewModel As DataEditGroup,
                       uiDispatcher As Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String))
            If metadata Is Nothing Then
                Throw New ArgumentNullException("metadata")
            End If

            If mainViewModel Is Nothing Then
                Throw New ArgumentNullException("mainViewModel")
            End If

            ' Lets changes of the main view model's State recompute IsAdorned.
            AddHandler mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged

            _metadata = metadata
            _metadata2 = metadata2
            _mainViewModel = mainViewModel
            _pageViewModel = pageViewModel
            _groupViewModel = groupViewModel
            ' Host starts as the presenter's host and is written to the backing field directly,
            ' bypassing SetValue.
            _host = _mainViewModel.Presenter.Host

            ' Must stay last: it needs every field above, and it may build the control
            ' synchronously on the dispatcher.
            Initialize(uiDispatcher, hiddenFieldsInDxConfig)
        End Sub

        ''' <summary>
        ''' Implements IDataFieldControlCommon for a control that may not exist yet. Given a
        ''' dispatcher operation, every access blocks until that operation completes. Without one,
        ''' it listens for DataFieldControl changes and replays the last SetViewModel call once a
        ''' usable control appears.
        ''' </summary>
        Private Class AsyncInializedDataFieldControlWrapper
            Implements IDataFieldControlCommon

            Private ReadOnly _dataEditField As DataEditField
            Private ReadOnly _createControlOperation As DispatcherOperation
            Private _controlViewModel As DataFieldViewModel
            ''' <summary>
            ''' Nothing means the last call used the one-argument SetViewModel; a value means the
            ''' two-argument overload with that flag. The replay uses the same overload.
            ''' </summary>
            Private _registerPropertyChanged As Boolean?
            ''' <summary>
            ''' Set when SetViewModel arrives before the control exists, so the assignment is
            ''' replayed later.
            ''' </summary>
            Private _setViewModelRequired As Boolean

            Public Sub New(dataEditField As DataEditField, controlViewModel As DataFieldViewModel, createControlOperation As DispatcherOperation)
                _dataEditField = dataEditField
                _controlViewModel = controlViewModel
                ' With an operation, no listener is needed, because lookups wait for the operation
                ' instead.
                If createControlOperation IsNot Nothing Then
                    _createControlOperation = createControlOperation
                Else
                    AddHandler _dataEditField.PropertyChanged, AddressOf DataEditFieldPropertyChanged
                End If
            End Sub

            ''' <summary>
            ''' Acts only when the new DataFieldControl implements IDataFieldControlCommon. For any
            ''' other control the handler stays subscribed and keeps waiting.
            ''' </summary>
            Private Sub DataEditFieldPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
                Select Case e.PropertyName
                    Case "DataFieldControl"
                        Dim dataFieldControl = GetDataFieldControl()
                        If dataFieldControl IsNot Nothing Then
                            If _setViewModelRequired Then
                                _setViewModelRequired = False
                                If _registerPropertyChanged IsNot Nothing Then
                                    dataFieldControl.SetViewModel(_controlViewModel, _registerPropertyChanged.Value)
                                Else
                                    dataFieldControl.SetViewModel(_controlViewModel)
                                End If
                            End If
                            ' Unsubscribes after the first usable control, so later replacements
                            ' of DataFieldControl are not tracked.
                            RemoveHandler _dataEditField.PropertyChanged, AddressOf DataEditFieldPropertyChanged
                        End If
                End Select
            End Sub

            ''' <summary>
            ''' The view model and flag are stored in every case, so GetViewModel and a later replay
            ''' see the latest values. The call is forwarded at once only if the control exists.
            ''' </summary>
            Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
                Dim dataFieldControl = GetDataFieldControl()
                _controlViewModel = vm
                _registerPropertyChanged = registerPropertyChanged
                If dataFieldControl IsNot Nothing Then
                    dataFieldControl.SetViewModel(vm, registerPropertyChanged)
                Else
                    _setViewModelRequired = True
                End If
            End Sub

            ''' <summary>
            ''' Clearing the flag makes a later replay use this one-argument form as well.
            ''' </summary>
            Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
                Dim dataFieldControl = GetDataFieldControl()
                _controlViewModel = vm
                _registerPropertyChanged = Nothing
                If dataFieldControl IsNot Nothing Then
                    _setViewModelRequired = False
                    dataFieldControl.SetViewModel(vm)
                Else
                    _setViewModelRequired = True
                End If
            End Sub

            ''' <summary>
            ''' Prefers the control's own view model. It falls back to the last stored one, which
            ''' initially is the one passed to the constructor.
            ''' </summary>
            Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
                Dim dataFieldControl As IDataFieldControlCommon = GetDataFieldControl()
                If dataFieldControl IsNot Nothing Then
                    Return dataFieldControl.GetViewModel()
                End If

                Return _controlViewModel
            End Function

            ''' <summary>
            ''' May block. Returns Nothing when no control is set or the control does not implement
            ''' the interface.
            ''' </summary>
            Private Function GetDataFieldControl() As IDataFieldControlCommon
                WaitForControlCreationFinished()
                Return TryCast(_dataEditField.DataFieldControl, IDataFieldControlCommon)
            End Function

            ''' <summary>
            ''' Only waits when a create operation was supplied. It logs a warning, waits up to 20
            ''' seconds, and throws TimeoutException if the operation is still unfinished.
            ''' </summary>
            Private Sub WaitForControlCreationFinished()
                If _createControlOperation IsNot Nothing Then
                    If Not _createControlOperation.Task.IsCompleted Then
                        TraceLog.Logger.LogWarning("Wait for control creation of datafield '{0}'.", _dataEditField.Metadata.Name)
                        If Not _createControlOperation.Task.Wait(TimeSpan.FromSeconds(20)) Then
                            Throw New TimeoutException(String.Format(System.Globalization.CultureInfo.CurrentCulture(), "Wait for control creation of datafield '{0}' timed out.", _dataEditField.Metadata.Name))
                        End If
                    End If
                End If
            End Sub


        End Class

#End Region

#Region "Public properties"


        Public ReadOnly Property Metadata As DataEditPartField
            Get
                Return _metadata
            End Get
        End Property

        Public ReadOnly Property Metadata2 As DataEditPartField
            Get
                Return _metadata2
            End Get
        End Property

        Public Property MainViewModel As DataEditPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataEditPartViewModel)
                SetValue(_mainViewModel, value, "MainViewModel")
            End Set
        End Property

        Public Property PageViewModel As DataEditPage
            Get
                Return _pageViewModel
            End Get
            Set(value As DataEditPage)
                SetValue(_pageViewModel, value, "PageViewModel")
            End Set
        End Property

        Public Property GroupViewModel As DataEditGroup
            Get
                Return _groupViewModel
            End Get
            Set(value As DataEditGroup)
                SetValue(_groupViewModel, value, "GroupViewModel")
            End Set
        End Property

        Public ReadOnly Property MyDataFields As List(Of DataFieldViewModel)
            Get
                Return _myDataFields
            End Get
        End Property

        ''' <summary>
        ''' The wrapper's handler matches on the property name passed to SetValue here, so both must
        ''' stay identical.
        ''' </summary>
        Public Property DataFieldControl As FrameworkElement
            Get
                Return _dataFieldControl
            End Get
            Set(value As FrameworkElement)
                SetValue(_dataFieldControl, value, "DataFieldControl")
            End Set
        End Property

        ''' <summary>
        ''' Initialize seeds this from the metadata position.
        ''' </summary>
        Public Property Position As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                SetValue(_position, value, "Position")
            End Set
        End Property

        Public Property EditMode As Boolean
            Get
                Return _editMode
            End Get
            Set(value As Boolean)
                SetValue(_editMode, value, "EditMode")
            End Set
        End Property

        Public Property ItemContentWidth As Double
            Get
                Return _itemContentWidth
            End Get
            Set(value As Double)
                SetValue(_itemContentWidth, value, "ItemContentWidth")
            End Set
        End Property

        ''' <summary>
        ''' Recomputed by ModelPropertyChanged whenever the main view model's State changes.
        ''' </summary>
        Public Property IsAdorned As Boolean
            Get
                Return _isAdorned
            End Get
            Set(value As Boolean)
                SetValue(_isAdorned, value, "IsAdorned")
            End Set
        End Property

        Public Property MasterKey As String
            Get
                Return _masterKey
            End Get
            Set(value As String)
                SetValue(_masterKey, value, "MasterKey")
            End Set
        End Property

        Public Property Host As IHost
            Get
                Return _host
            End Get
            Set(value As IHost)
                SetValue(_host, value, "Host")
            End Set
        End Property

        Public Property MyGuid As Guid
            Get
                Return _myGuid
            End Get
            Set(value As Guid)
                SetValue(_myGuid, value, "MyGuid")
            End Set
        End Property

        Public Property TabOrder As Integer
            Get
                Return _tabOrder
            End Get
            Set(value As Integer)
                SetValue(_tabOrder, value, "TabOrder")
            End Set
        End Property

        Public Property AlignmentVertical As VerticalAlignment
            Get
                Return _alignmentVertical
            End Get
            Set(value As VerticalAlignment)
                SetValue(_alignmentVertical, value, "AlignmentVertical")
            End Set
        End Property

        Public Property ItemsSource As ObservableCollection(Of Object)
            Get
                Return _itemsSource
            End Get
            Set(value As ObservableCollection(Of Object))
                SetValue(_itemsSource, value, "ItemsSource")
            End Set
        End Property

        Public Property HasAmbiguousCaption As Boolean
            Get
                Return _hasAmbiguousCaption
            End Get
            Set(value As Boolean)
                SetValue(_hasAmbiguousCaption, value, "HasAmbiguousCaption")
            End Set
        End Property

#End Region

#Region "Protected enumerations, attributes, methods, properties etc."

        Public Enum FieldLength
            ShortContent = 0
            MediumContent = 1
            LongContent = 2
            SubPartContent = 3
        End Enum

        Private _position As Integer

        Private _editMode As Boolean

        Private _itemContentWidth As Double

        Private _isAdorned As Boolean

        Private _masterKey As String

        Private _host As IHost

        Private _myGuid As Guid

        Private _tabOrder As Integer

        Private _alignmentVertical As VerticalAlignment

        Private _itemsSource As ObservableCollection(Of Object)

        Private _hasAmbiguousCaption As Boolean

#End Region

#Region "Public methods"

        ''' <summary>
        ''' Requires at least one entry in MyDataFields and a non-null GroupViewModel. For example,
        ''' title Name, group sub-element title Adresse, an ambiguous caption, group title Kunde and
        ''' original name NAME1 give "Adresse.Name, &lt;Gruppe&gt;: Kunde
        ''' (&lt;HeaderInternalFieldName&gt;: NAME1)", with the placeholders standing for the
        ''' resource texts.
        ''' </summary>
        Public Function BuildCustomizationCaption() As String
            Dim result As String
            result = Me.MyDataFields(0).Title
            ' Optional den Titel der Gruppe ergänzen
            Dim groupTitle As String
            groupTitle = GroupViewModel.BasedOnSubElementTitel
            If Not String.IsNullOrEmpty(groupTitle) Then
                result = groupTitle & "." & result
            End If

            ' The group title is added only when the caption alone would not tell fields apart.
            If Me.HasAmbiguousCaption Then
                result = result & ", " & My.Resources.Resources.Gruppe & ": " & Me.GroupViewModel.Title
            End If

            ' The internal field name always comes last, in parentheses.
            result = result & " (" & My.Resources.Resources.HeaderInternalFieldName & ": " & Me.MyDataFields(0).NameOriginal & ")"
            Return result
        End Function

        ''' <summary>
        ''' Builds the field's data field view model, which also joins the main view model's
        ''' DataFields (and MultiDataEditFields for a table), and the function that creates its
        ''' control: a table for a sub part, a selection list for a data reference or an indexed
        ''' string, a check box, a date picker, else a text box. A field hidden in the layout gets
        ''' its control only when the rendering is finished (DeffredDataFieldControlCreationIfRequired);
        ''' the others get it at once.
        ''' </summary>
        Private Sub Initialize(uiDispatcher As Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String))
            ' A fresh list is created on each call, so the field owns exactly the view model built
            ' below.
            _myDataFields = New List(Of DataFieldViewModel)
            Position = _metadata.Position
            Dim partControl = _mainViewModel.Presenter
            ' Branch order sets precedence: a sub part always gets a table, even when a data
            ' reference is also set.
            If _metadata.SubPart IsNot Nothing Then
                Dim table As New [Shared].Controls.DataFieldMultiEdit.DataFieldMultiEditViewModel(partControl, _metadata, _mainViewModel)
                ' Only table view models are also registered in MultiDataEditFields.
                _mainViewModel.MultiDataEditFields.Add(table)
                _myDataFields.Add(table)
                ' Each lambda captures its view model, so a control built later binds to the same
                ' instance already registered below.
                _createDataControlFunc = Function() New [Shared].Controls.DataFieldMultiEdit.DataFieldMultiEdit() With {.ViewModel = table}
            ElseIf _metadata.DataReference IsNot Nothing OrElse _metadata.DataType = DataTypeDataRecord.IndexedString Then
                Dim combo As New DataFieldComboboxViewModel(partControl, _metadata, _mainViewModel)
                _myDataFields.Add(combo)
                _createDataControlFunc = Function() New DataFieldCombobox() With {.ViewModel = combo}
            ElseIf _metadata.DataType = DataTypeDataRecord.Boolean Then
                Dim checkBox As New DataFieldCheckBoxViewModel(_metadata, _mainViewModel)
                _myDataFields.Add(checkBox)
                _createDataControlFunc = Function() New DataFieldCheckBox() With {.ViewModel = checkBox}
            ElseIf _metadata.DataType = DataTypeDataRecord.Date OrElse _metadata.DataType = DataTypeDataRecord.DateTime OrElse _metadata.DataType = DataTypeDataRecord.Time Then
                Dim datePicker As New DataFieldDatePickerViewModel(_metadata, _mainViewModel)
                _myDataFields.Add(datePicker)
                _createDataControlFunc = Function() New DataFieldDatePicker() With {.ViewModel = datePicker}
            Else
                Dim textBox As New DataFieldTextBoxViewModel(_metadata, _mainViewModel)
                _myDataFields.Add(textBox)
                _createDataControlFunc = Function() New DataFieldTextBox() With {.ViewModel = textBox}
            End If

            ' Each view model is watched for Visibility and Value changes, added to the main view
            ' model's DataFields, and its post-initialize task is chained into this field's task.
            For Each dataField In _myDataFields
                AddHandler dataField.PropertyChanged, AddressOf OnDataFieldPropertyChanged
                _mainViewModel.DataFields.Add(dataField)
                AddAsyncPostInitializeTaskIfRequired(dataField.AsyncPostInitializeTask)
            Next

            ' A Nothing set means the control is never deferred.
            _shouldCreateControlDeffred = hiddenFieldsInDxConfig IsNot Nothing AndAlso hiddenFieldsInDxConfig.Contains(_metadata.Name)
            If Not _shouldCreateControlDeffred Then
                ' Invoke is synchronous, so for a non-deferred field the constructor returns only
                ' after the control exists.
                uiDispatcher.Invoke(AddressOf CreateDataFieldControlIfNotCreated)
            End If
        End Sub

        ''' <summary>
        ''' Awaits the post-initialize task built up by AddAsyncPostInitializeTaskIfRequired.
        ''' </summary>
        Public Async Function FinalizePrecreateControlIfRequiredAsync() As Task
            ' Without a registered post-initialize task there is nothing to wait for.
            If _asyncPostInitializeTask IsNot Nothing Then Await _asyncPostInitializeTask
        End Function

        ''' <summary>
        ''' Does nothing for non-deferred fields. Unlike Initialize, it runs the factory on the
        ''' calling thread, so the caller must be on the thread that owns the UI.
        ''' </summary>
        Public Sub DeffredDataFieldControlCreationIfRequired()
            If _shouldCreateControlDeffred Then
                CreateDataFieldControlIfNotCreated()
            End If
        End Sub

        ''' <summary>
        ''' Clearing the factory before invoking it makes repeated or re-entrant calls no-ops. If
        ''' the factory throws, creation is not retried.
        ''' </summary>
        Public Sub CreateDataFieldControlIfNotCreated()
            If _createDataControlFunc IsNot Nothing Then
                Dim func = _createDataControlFunc
                _createDataControlFunc = Nothing
                Dim control = func.Invoke()
                If _setViewModel IsNot Nothing Then
                    _setViewModel.Invoke(control)
                End If
                DataFieldControl = control
            End If
        End Sub

        ''' <summary>
        ''' Handles property changes of this field's own data field view models.
        ''' </summary>
        Private Sub OnDataFieldPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            Select Case e.PropertyName
                Case "Visibility" ' wird ein Feld sichtbar, dann Gruppe sichtbar machen
                    If _groupViewModel IsNot Nothing Then
                        ' A field that becomes visible can make its group visible, so the group
                        ' recalculates its visibility.
                        _groupViewModel.RecalculateVisibility()
                    End If
                Case "Value"
                    Dim myField As DataFieldViewModel
                    myField = DirectCast(sender, DataFieldViewModel)
                    ' Copies the field value onto the main view model, looking the field up by
                    ' name in DataFields rather than reading myField.Value.
                    If myField.Name = "BelegnummerFormatiert" Then
                        _mainViewModel.BelegnummerFormatiert = _mainViewModel.DataFields("BelegnummerFormatiert").Value
                    End If
                    If myField.Name = "Belegart" Then
                        _mainViewModel.BelegartKlartext = _mainViewModel.DataFields("Belegart").Value
                    End If
                    ' Wenn das Field "Kennzeichen" des Hook "Erfassung" sich ändert, dann gibt es Probleme
                    ' mit der Ermittlung des ersten Controls beim Wechsel von Beleg zu Positionen.
                    If _mainViewModel.Metadata.HookName = "Erfassung" AndAlso myField.Name = "Kennzeichen" Then
                        _mainViewModel.GotoFirstEditField()
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Acts only when the control is a DataFieldRtfBox; otherwise it does nothing.
        ''' </summary>
        Public Sub ShowRichEditDialog(sender As Button)
            Dim c As DataFieldRtfBox = TryCast(DataFieldControl, DataFieldRtfBox)
            If c IsNot Nothing Then
                c.ShowRichEditContextMenu(sender)
            End If
        End Sub

        ''' <summary>
        ''' Returns a title only when exactly one function has that name. For example, no match or
        ''' two functions with the same name both give String.Empty, as do missing metadata, a
        ''' missing function set or an empty name.
        ''' </summary>
        Public Function GetFunctionButtonTitle(functionName As String) As String
            If _mainViewModel.Metadata Is Nothing OrElse _mainViewModel.Metadata.FunctionSet Is Nothing Then
                Return String.Empty
            End If

            If String.IsNullOrEmpty(functionName) Then
                Return String.Empty
            End If

            Dim fnAllForExecuteFunctions As IEnumerable(Of [Function]) = _mainViewModel.Metadata.FunctionSet.Functions.Where(Function(functionItem) functionItem.Name = functionName)
            If fnAllForExecuteFunctions.Count = 1 Then
                Return fnAllForExecuteFunctions(0).Title
            Else
                Return String.Empty
            End If
        End Function

#End Region

#Region "Helper methods"

        '***************************************************************************************
        ' Helper methods.                                                                      *
        '***************************************************************************************

        Private Function SetState() As Boolean
            'Wann soll die Dockpanel verschoben werden können?
            Dim result As Boolean = False
            ' Create and Edit give False, Layout gives True, and any other state keeps the default
            ' False.
            Select Case _mainViewModel.State
                Case DialogState.Create
                    result = False
                Case DialogState.Edit
                    result = False
                Case DialogState.Layout
                    result = True
            End Select
            Return result
        End Function

        Private Sub ModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' Only State changes matter; all other main view model properties are ignored.
            If e.PropertyName.Equals("State") Then
                Me.IsAdorned = SetState()
            End If
        End Sub

#End Region

#Region "IAsyncInitializedViewModel"

        ''' <summary>
        ''' Combined post-initialize task for this field; Nothing until a task has been registered.
        ''' </summary>
        Private _asyncPostInitializeTask As Task
        Public ReadOnly Property AsyncPostInitializeTask As Task Implements IAsyncInitializedViewModel.AsyncPostInitializeTask
            Get
                Return _asyncPostInitializeTask
            End Get
        End Property

        Protected Sub AddAsyncPostInitializeTaskIfRequired(task As Task)
            ' Passes this view model and the new task to the extension and stores the result,
            ' replacing the previous value on each call.
            _asyncPostInitializeTask = Extensions.AsyncInitializedViewModelExtensions.GetNewAsyncPostInitializeTaskIfRequired(Me, task)
        End Sub

        ''' <summary>
        ''' Overload for dispatcher operations that ignores Nothing and forwards the operation's
        ''' Task.
        ''' </summary>
        Protected Sub AddAsyncPostInitializeTaskIfRequired(op As DispatcherOperation)
            If op IsNot Nothing Then
                AddAsyncPostInitializeTaskIfRequired(op.Task)
            End If
        End Sub

#End Region

    End Class
End Namespace
