' Holds the data-field view models and the DataContainer of one part, keeps them in step with each
' other, and answers macro callbacks for them. ReInit connects the DialogDataFields events to
' private handlers. Field edits are written into Model, and Model changes are written back into
' the fields; each side compares values before writing, so the round trip stops after one pass.
' The dialog flags State, IsDialogDirty and IsDialogTemporarySaved are stored only on the root
' view model that GetMainPartViewModel returns, and child parts read and write them through it.
' Macro callbacks enter OnMacroCallbackFromField, which handles non-field requests directly and
' resolves dotted, indexed field names to a field, a grid row, a parent part or the raw Model.
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Hooks.Erfassung
Imports Renlarex.Shared.ControlCenter.Controller.Shared.RecentList
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Windows
Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports System.Threading

Namespace PartControls
    ''' <summary>Basis-Klasse zur Steuerung von Bedienfunktionen in einem BaseFunctionHost.</summary>
    Partial Friend MustInherit Class PartViewModelBase
        Inherits ViewModelBase

#Region "Eventhandler"

        ''' <summary>
        ''' Each macro parameter type has its own delegate and event. This lets the
        ''' RaiseExecuteFunctionByMacro overloads choose the event from the argument type alone.
        ''' </summary>
        Public Delegate Sub ExecuteFunctionByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of CallContextMenuParameters))
        Public Delegate Sub ExecuteDataSearchByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of SearchDataRecordParameters))
        Public Delegate Sub ExecuteCommitDataByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of SaveDataRecordParameters))
        Public Delegate Sub ExecuteDataServiceLoadByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of LoadDataRecordParameters))
        Public Delegate Sub ExecuteErrorToMessageListByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of ErrorToMessageListParameters))
        Public Delegate Sub ExecuteInfoToMessageListByMacroHandler(ByVal sender As Object, ByVal e As EventArgs(Of InfoToMessageListParameters))
        Public Delegate Sub DataChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub DataCreateHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ContextMenuButtonHighlightingChangedHandler(ByVal sender As Object, ByVal e As EventArgs(Of HighlightContextMenuButtonParameters))
        Public Delegate Sub ContextMenuButtonHighlightingResetHandler(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Wird gesendet, wenn eine Funktion ausgeführt werden soll
        ''' </summary>
        Public Event ExecuteFunctionByMacro As ExecuteFunctionByMacroHandler

        ''' <summary>
        ''' Wird gesendet, wenn 'amm_GetHitList' aufgerufen wird.
        ''' </summary>
        Public Event ExecuteDataSearchByMacro As ExecuteDataSearchByMacroHandler

        ''' <summary>
        ''' Wird gesendet, wenn "amm_SaveData" aufgerufen wird.
        ''' </summary>
        Public Event ExecuteCommitDataByMacro As ExecuteCommitDataByMacroHandler

        ''' <summary>
        ''' Wird gesendet, wenn "amm_LoadDataByKeyNamed/Positional" aufgerufen wird.
        ''' </summary>
        Public Event ExecuteDataServiceLoadByMacro As ExecuteDataServiceLoadByMacroHandler

        ''' <summary>
        ''' Wird gesendet, wenn "amm_ErrorToMessageList" aufgerufen wird.
        ''' </summary>
        Public Event ExecuteErrorToMessageListByMacro As ExecuteErrorToMessageListByMacroHandler

        ''' <summary>
        ''' Wird gesendet, wenn "amm_InfoToMessageList" aufgerufen wird.
        ''' </summary>
        Public Event ExecuteInfoToMessageListByMacro As ExecuteInfoToMessageListByMacroHandler

        ''' <summary>
        ''' Informiert die View, dass der Bildschirm gesperrt werden soll
        ''' </summary>
        Public Event LockScreen()
        ''' <summary>
        ''' Informiert die View, dass der Bildschirm entsperrt werden soll
        ''' </summary>
        Public Event UnlockScreen()

        ''' <summary>
        ''' Wird gesendet, wenn im Makro die Sanduhr angezeigt werden soll.
        ''' </summary>
        ''' <remarks>Die Events sind verbunden mit <seealso cref="ShowWaitCursor()"/> und <seealso cref="HideWaitCursor()"/></remarks>
        Public Event ShowWaitCursorEvent()
        ''' <summary>
        ''' Wird gesendet, wenn im Makro die Sanduhr entfernt werden soll (der Default-Mauszeiger soll wieder angezeigt werden).
        ''' </summary>
        ''' <remarks>Die Events sind verbunden mit <seealso cref="ShowWaitCursor()"/> und <seealso cref="HideWaitCursor()"/></remarks>
        Public Event HideWaitCursorEvent()

        ''' <summary>
        ''' Wird ausgelöst, wenn sich die Daten geändert haben und die Oberfläche daher aktualisiert werden muss.
        ''' </summary>
        ''' <remarks>Änderungen an Dateninhalten werden auch direkt über INotifyPropertyChanged genotified.
        ''' Dieses Event dient zur Benachrichtigung zu einem späteren Zeitpunkt, wenn z. B. die Daten geladen wurden.</remarks>
        Public Event DataChanged As DataChangedHandler

        ''' <summary>
        ''' Teilt mit, dass eine Daten-Erzeugungsanforderung vorliegt.
        ''' </summary>
        Public Event DataCreate As DataCreateHandler

        ''' <summary>
        ''' Teilt mit, dass ein Kontextmenüpunkt per Makro hervorgehoben oder nicht mehr hervorgehoben werden soll.
        ''' </summary>
        ''' <param name="sender">Der Sender des Events.</param>
        ''' <param name="e">Beschreibt den Highlighting-Modus und den entsprechenden Kontextmenüpunkt.</param>
        Public Event ContextMenuButtonHighlightingChanged As ContextMenuButtonHighlightingChangedHandler

        ''' <summary>
        ''' Teilt mit, dass die bislang per Makro hervorgehobenen Kontextmenüpunkte nun alle zurückgesetzt werden sollen.
        ''' </summary>
        ''' <param name="sender">Der Sender des Events.</param>
        ''' <param name="e">EventArgs</param>
        Public Event ContextMenuButtonHighlightingReset As ContextMenuButtonHighlightingResetHandler

        ''' <summary>
        ''' Raised by ExecuteMacroFunction(SearchDataRecordParameters). The caller then runs a
        ''' nested dispatcher frame that is stored in the event args, so whatever ends the search
        ''' must also end that frame before the macro can continue.
        ''' </summary>
        Public Event ShowSearchDialog As ShowSearchDialogHandler

#End Region

#Region "Attributes"

        ''' <summary>
        ''' For a child part this is the same instance as its parent's PrintersAvailable. Only a
        ''' part without a parent, or whose parent has no printers, creates its own ClientPrinters.
        ''' </summary>
        Private _clientPrinters As ClientPrinters

        ''' <summary>
        ''' OnDialogDataFieldIsDirtyChanged sets this back to False whenever a field becomes dirty.
        ''' A flag set earlier therefore lasts only until the next edit.
        ''' </summary>
        Protected IgnoreWarnings As Boolean

#End Region

#Region "Abstrakte Member"

        ''' <summary>
        ''' Two overloads run a function either by name or from its metadata object. cancelMessage
        ''' and returnException are ByRef outputs through which the implementation reports why the
        ''' function did not run.
        ''' </summary>
        Friend MustOverride Function ExecuteFunction(ByVal sender As Object, ByVal functionname As String, ByVal parameters As NamedParameters, ByVal isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
        Friend MustOverride Function ExecuteFunction(ByVal sender As Object, ByVal func As [Function], ByVal parameters As NamedParameters, ByVal isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
        ''' <summary>
        ''' OnDialogDataFieldFunctionButtonClick calls this, passing the PropertyName of the
        ''' button's event args as the function name.
        ''' </summary>
        Friend MustOverride Function ExecuteMenuFunction(ByVal functionName As String) As Boolean
        Friend MustOverride Function ExecuteMenuFunction(ByVal func As [Function]) As Boolean
        ''' <summary>
        ''' OnMacroCallbackFromField calls these overloads for the OpenContextMenu, CommitData,
        ''' LoadDataRecordByKeyNamed, ErrorToMessageList and InfoToMessageList callbacks. Which
        ''' overload runs depends only on the parameter object's type.
        ''' </summary>
        Friend MustOverride Function ExecuteMacroFunction(ByVal parameters As CallContextMenuParameters) As Boolean
        Friend MustOverride Function ExecuteMacroFunction(ByVal parameters As SaveDataRecordParameters) As Boolean
        Friend MustOverride Function ExecuteMacroFunction(ByVal parameters As LoadDataRecordParameters) As Boolean
        Friend MustOverride Function ExecuteMacroFunction(ByVal parameters As ErrorToMessageListParameters) As Boolean
        Friend MustOverride Function ExecuteMacroFunction(ByVal parameters As InfoToMessageListParameters) As Boolean

#End Region

#Region "Konstruktor/Initialisierung"

        ''' <summary>
        ''' The base constructor does all its work through ReInit. On this first call DataFields is
        ''' still Nothing, so ReInit has no old handlers to remove.
        ''' </summary>
        Public Sub New(ByVal presenter As PartControlBase,
                       ByVal metadata As Part,
                       ByVal parentPartViewModel As PartViewModelBase,
                       ByVal parentDataFieldViewModel As DataFieldMultiEditViewModel)
            '! Aufgeteilt in New und ReInit, um die Initialisierung auch zur Laufzeit
            '! (ohne Neuinstanziierung) ausführen zu können.
            ReInit(presenter, metadata, parentPartViewModel, parentDataFieldViewModel)
        End Sub

        ''' <summary>
        ''' Initialisiert Variablen.
        ''' </summary>
        Public Sub ReInit(ByVal newPresenter As PartControlBase,
                          ByVal newMetadata As Part,
                          ByVal newParentPartViewModel As PartViewModelBase,
                          ByVal newParentDataFieldViewModel As DataFieldMultiEditViewModel)
            ' The old DataFields handlers are removed before the collection is replaced. Otherwise
            ' the old collection would keep calling this instance, and a repeated ReInit would not
            ' be able to unregister them.
            If DataFields IsNot Nothing Then
                RemoveHandler DataFields.MacroHandlerReplacePlaceholdersEvent, AddressOf OnMacroHandlerReplacePlaceholdersEvent
                RemoveHandler DataFields.MacroHandlerExecuteExpressionEvent, AddressOf OnMacroHandlerExecuteExpressionEvent
                RemoveHandler DataFields.MacroHandlerExecuteMacroEvent, AddressOf OnMacroHandlerExecuteMacroEvent
                RemoveHandler DataFields.MacroCallbackFromField, AddressOf OnMacroCallbackFromField
                RemoveHandler DataFields.FieldValueChanged, AddressOf OnDialogDataFieldValueChanged
                RemoveHandler DataFields.FieldEnabledChanged, AddressOf OnDialogDataFieldEnabledChanged
                RemoveHandler DataFields.FieldVisibilityChanged, AddressOf OnDialogDataFieldVisibilityChanged
                RemoveHandler DataFields.FieldIsDirtyChanged, AddressOf OnDialogDataFieldIsDirtyChanged
                RemoveHandler DataFields.FieldHasErrorsChanged, AddressOf OnDialogDataFieldHasErrorsChanged
                RemoveHandler DataFields.FieldFunctionButtonClick, AddressOf OnDialogDataFieldFunctionButtonClick
                RemoveHandler DataFields.IsAppInfoAlive, AddressOf OnIsAppInfoAlive
                RemoveHandler DataFields.ShowExceptionEvent, AddressOf OnShowException
                RemoveHandler DataFields.ShowFailureEvent, AddressOf OnShowFailure
                RemoveHandler DataFields.ResolveMessageContextEvent, AddressOf OnResolveMessageContextEvent
            End If
            ' The MultiDataEditFields getter creates the collection when it is first read. This
            ' test therefore always passes, and the IsAppInfoAlive handler is removed and added
            ' again on every ReInit.
            If MultiDataEditFields IsNot Nothing Then
                RemoveHandler MultiDataEditFields.IsAppInfoAlive, AddressOf OnIsAppInfoAlive
            End If
            ' A fresh DialogDataFields replaces the old one through the DataFields setter, which
            ' goes through SetValue. Fields registered before ReInit are not carried over.
            DataFields = New DialogDataFields
            AddHandler DataFields.MacroHandlerReplacePlaceholdersEvent, AddressOf OnMacroHandlerReplacePlaceholdersEvent
            AddHandler DataFields.MacroHandlerExecuteExpressionEvent, AddressOf OnMacroHandlerExecuteExpressionEvent
            AddHandler DataFields.MacroHandlerExecuteMacroEvent, AddressOf OnMacroHandlerExecuteMacroEvent
            AddHandler DataFields.MacroCallbackFromField, AddressOf OnMacroCallbackFromField
            AddHandler DataFields.FieldValueChanged, AddressOf OnDialogDataFieldValueChanged
            AddHandler DataFields.FieldEnabledChanged, AddressOf OnDialogDataFieldEnabledChanged
            AddHandler DataFields.FieldVisibilityChanged, AddressOf OnDialogDataFieldVisibilityChanged
            AddHandler DataFields.FieldIsDirtyChanged, AddressOf OnDialogDataFieldIsDirtyChanged
            AddHandler DataFields.FieldHasErrorsChanged, AddressOf OnDialogDataFieldHasErrorsChanged
            AddHandler DataFields.FieldFunctionButtonClick, AddressOf OnDialogDataFieldFunctionButtonClick
            AddHandler DataFields.IsAppInfoAlive, AddressOf OnIsAppInfoAlive
            AddHandler DataFields.ShowExceptionEvent, AddressOf OnShowException
            AddHandler DataFields.ShowFailureEvent, AddressOf OnShowFailure
            AddHandler DataFields.ResolveMessageContextEvent, AddressOf OnResolveMessageContextEvent
            If MultiDataEditFields IsNot Nothing Then
                AddHandler MultiDataEditFields.IsAppInfoAlive, AddressOf OnIsAppInfoAlive
            End If
            ' The backing fields are assigned directly, so replacing presenter and parents here
            ' raises no property notifications.
            _presenter = newPresenter
            _parentPartViewModel = newParentPartViewModel
            _parentDataFieldViewModel = newParentDataFieldViewModel
            '!Defaultgruppe anlegen oder Werte aus Root übertragen
            If ParentPartViewModel IsNot Nothing AndAlso ParentPartViewModel.PrintersAvailable IsNot Nothing Then
                _clientPrinters = ParentPartViewModel.PrintersAvailable
            Else
                _clientPrinters = New ClientPrinters(Me)
            End If
            ' An explicit metadata argument wins; without one, the presenter's Metadata is used.
            ' If both are Nothing, a repeated ReInit keeps the previous _metadata.
            If newMetadata Is Nothing Then
                If _presenter IsNot Nothing Then
                    _metadata = _presenter.Metadata
                End If
            Else
                _metadata = newMetadata
            End If
        End Sub

        ''' <summary>
        ''' Returns the ClientPrinters chosen in ReInit. ReInit of a child part reads this property
        ''' on its parent.
        ''' </summary>
        Public ReadOnly Property PrintersAvailable As ClientPrinters
            Get
                Return _clientPrinters
            End Get
        End Property

        Private _presenter As PartControlBase
        ''' <summary>Die Part, die diesem ViewModel zugeordnet ist.</summary>
        ''' <remarks>Ist beim BaseFunctionHost die zugeordnete PartBase.
        ''' Kann bei der DialogDataEdit leer sein</remarks>
        Public Property Presenter() As PartControlBase
            Get
                Return _presenter
            End Get
            Set(ByVal value As PartControlBase)
                ' Setting a presenter fills Metadata from it only while Metadata is still Nothing.
                ' Metadata already set through ReInit is not replaced.
                _presenter = value
                If _presenter IsNot Nothing AndAlso Metadata Is Nothing Then
                    _metadata = _presenter.Metadata
                End If
            End Set
        End Property

        ''' <summary>
        ''' Damit die Centerpart-Updates besser ignoriert werden können, während der Dialog gecacht wird
        ''' </summary>
        Public Overridable ReadOnly Property IsDialogInCachingMode As Boolean
            Get
                ' Reports caching only when a presenter exists and says its dialog is currently
                ' cached; with no presenter the answer is False.
                If Presenter Is Nothing OrElse Not Presenter.IsDialogIsCurrentlyCached Then
                    Return False
                End If
                'weitere Prüfungen bei Bedarf in den Subklassen ergänzen
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Beim MultiDataEdit ist das das ViewModel der Part, die die MultiDaten bearbeitet (Kopfpart).
        ''' Bei einem Kindpart eines MultiDataEdit ist das das ViewModel der Kindpart.
        ''' </summary>
        Public ReadOnly Property ParentPartViewModel() As PartViewModelBase
            Get
                ' Set only through ReInit and cleared by release. Both GetMainPartViewModel and
                ' the "$Parent" macro prefix walk this link.
                Return _parentPartViewModel
            End Get
        End Property

        Private _parentPartViewModel As PartViewModelBase
        Private _dataFields As DialogDataFields
        ''' <summary>
        ''' The lazy getter below creates this nested dictionary on first read, so callers never see
        ''' Nothing unless they assign it.
        ''' </summary>
        Private _detailDataFieldControls As Dictionary(Of String, Dictionary(Of String, IDataFieldControlCommon))

#End Region

#Region "Properties"

        ''' <summary>Wird für alle Datenfelder dieser Part benötigt.</summary>
        ''' <remarks>Muss als Property zur Verfügung gestellt werden, da MultiDataEditViewModel damit arbeitet.</remarks>
        Public Property DataFields() As DialogDataFields
            Get
                Return _dataFields
            End Get
            Set(ByVal value As DialogDataFields)
                ' Assigned through SetValue, so bindings on DataFields are notified when ReInit
                ' replaces the collection.
                SetValue(Of DialogDataFields)(_dataFields, value, "DataFields")
            End Set
        End Property

        ''' <summary>Nur für den Datenaustausch mit den eigentlichen View-Controls!</summary>
        ''' <remarks>Aktuell wird das nur bei DialogGridEdit und DialogDetailEdit verwendet.</remarks>
        Public Property DetailDataFieldControls() As Dictionary(Of String, Dictionary(Of String, IDataFieldControlCommon))
            Get
                ' Created on first read, so a part that never uses detail controls allocates
                ' nothing.
                If _detailDataFieldControls Is Nothing Then
                    _detailDataFieldControls = New Dictionary(Of String, Dictionary(Of String, IDataFieldControlCommon))
                End If
                Return _detailDataFieldControls
            End Get
            Set(ByVal value As Dictionary(Of String, Dictionary(Of String, IDataFieldControlCommon)))
                _detailDataFieldControls = value
            End Set
        End Property

        Private _multiDataEditFields As DialogDataFields

        ''' <summary>Wird für alle Datenfelder der Kartei-Ebene einer Unter-Part für MultiDataEdit benötigt bzw. an MultiDataEditViewModel übergeben.</summary>
        ''' <remarks>Muss als Property zur Verfügung gestellt werden, da MultiDataEditViewModel damit arbeitet.</remarks>
        Public Property MultiDataEditFields() As DialogDataFields
            Get
                ' Created on first read, which is why ReInit always finds this collection present.
                If _multiDataEditFields Is Nothing Then
                    _multiDataEditFields = New DialogDataFields
                End If
                Return _multiDataEditFields
            End Get
            Set(ByVal value As DialogDataFields)
                SetValue(Of DialogDataFields)(_multiDataEditFields, value, "MultiDataEditFields")
            End Set
        End Property

        Public Property ParentDataFieldViewModel() As DataFieldMultiEditViewModel
            Get
                Return _parentDataFieldViewModel
            End Get
            Set(ByVal value As DataFieldMultiEditViewModel)
                ' Goes through SetValue, so the change is announced to bindings. ReInit writes the
                ' backing field directly and does not announce it.
                SetValue(Of DataFieldMultiEditViewModel)(_parentDataFieldViewModel, value, "ParentDataFieldViewModel")
            End Set
        End Property

        Private _parentDataFieldViewModel As DataFieldMultiEditViewModel
        Private _model As DataContainer

        ''' <summary>Hier werden alle Daten der Dialog-Karteikarten (aber nicht Grid) verwaltet.</summary>
        ''' <remarks>Nie null </remarks>
        Public Property Model() As DataContainer
            Get
                Return _model
            End Get
            Set(ByVal value As DataContainer)
                ' The handler is detached from the old container before the swap. Otherwise the
                ' old DataContainer would keep pushing its changes into this part's fields.
                If _model IsNot Nothing Then
                    RemoveHandler _model.PropertyChanged, AddressOf OnModelPropertyChanged
                End If
                ' Assigning Nothing installs a new empty DataContainer instead. Model is therefore
                ' Nothing only before its first assignment; after release it is an empty
                ' container.
                If value Is Nothing Then
                    _model = New DataContainer
                Else
                    _model = value
                End If
                ' The subscription lets OnModelPropertyChanged copy container changes back into
                ' the matching DataFieldViewModel.
                AddHandler _model.PropertyChanged, AddressOf OnModelPropertyChanged
            End Set
        End Property

        Private _storedModel As DataContainer

        Public Property StoredModel() As DataContainer
            Get
                Return _storedModel
            End Get
            Set(ByVal value As DataContainer)
                ' The setter stores a binary clone, not the given instance. Later changes to the
                ' live Model do not alter the stored snapshot.
                _storedModel = PartHelper.BinaryClone(Of DataContainer)(value)
            End Set
        End Property

        Private _storedIsDialogDirty As Boolean

        Public Property StoredIsDialogDirty() As Boolean
            Get
                Return _storedIsDialogDirty
            End Get
            Set(ByVal value As Boolean)
                ' Only a stored copy of the flag. The base class never reads it; it just keeps the
                ' value next to StoredModel.
                _storedIsDialogDirty = value
            End Set
        End Property

        Private _metadata As Part

        ''' <summary>Die Metadaten zu der Part, die diesem ViewModel zugeordnet ist. (Dialog)</summary>
        ''' <remarks>Bei Dialog ist das die zugeordnete PartBase.</remarks>
        Public Overridable ReadOnly Property Metadata() As Part
            Get
                Return _metadata
            End Get
        End Property

        Friend Function GetViewModelContext() As ApplicationContext
            Dim partAppContext As ApplicationContext = Nothing
            ' Presenter and Presenter.Host must not be Nothing here. Unlike TryGetAppContext, this
            ' method does not check them.
            partAppContext = If(Presenter.Host.AppInfo Is Nothing, Nothing, Presenter.Host.AppInfo)
            Return partAppContext
        End Function

        '-----------------------State---------------------------------
        ''' <summary>
        ''' Der Dialog-Status.
        ''' </summary>
        Public Overridable Property State() As DialogState
            Get
                ' Child parts return the root's value from GetMainPartViewModel. Only the root
                ' reads its own _state, so every part in the tree reports the same state.
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        Return _state
                    Else
                        Return main.State
                    End If
                End If
            End Get
            Set(ByVal value As DialogState)
                ' Writes from a child are forwarded to the root. The root raises DataChanged, with
                ' itself as sender, only when the value really changes.
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        If _state <> value Then
                            _state = value
                            RaiseEvent DataChanged(Me, New EventArgs)
                        End If
                    Else
                        main.State = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Wird in SetFieldValue bei allen Feldern gesetzt und auch bei Erzeugung von Daten.
        ''' </summary>
        Public Overridable Property IsDialogDirty() As Boolean
            Get
                ' The value is read from the root, so a grid row or child part shows the dirty
                ' flag of the whole dialog.
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        Return _isDialogDirty
                    Else
                        Return main.IsDialogDirty
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The main instance raises DataChanged only when the flag changes, with itself as
                ' sender.
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        If _isDialogDirty <> value Then
                            _isDialogDirty = value
                            RaiseEvent DataChanged(Me, New EventArgs)
                        End If
                    Else
                        ' A child can only mark the root dirty; passing False from a child is
                        ' ignored. Only the root can clear the flag, for example through LoadData.
                        If value Then main.IsDialogDirty = value
                    End If
                End If
            End Set
        End Property

        Public Property IsDialogTemporarySaved() As Boolean
            Get
                ' Follows the same pattern as IsDialogDirty: the root holds the value and children
                ' read it through GetMainPartViewModel.
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        Return _isDialogTemporarySaved
                    Else
                        Return main.IsDialogTemporarySaved
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If Me.Equals(main) Then
                        If _isDialogTemporarySaved <> value Then
                            _isDialogTemporarySaved = value
                            RaiseEvent DataChanged(Me, New EventArgs)
                        End If
                    Else
                        ' As with IsDialogDirty, a child can only set the root's flag to True and
                        ' never clear it.
                        If value Then main.IsDialogTemporarySaved = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' These are read directly only on the root instance; on other instances the properties
        ''' delegate to the root.
        ''' </summary>
        Protected _state As DialogState
        Protected _isDialogDirty As Boolean
        Private _isDialogTemporarySaved As Boolean



        Private _isLoading As Boolean

        ''' <summary>
        ''' LoadData and ReLoadData set this to True for as long as values are copied into the
        ''' fields. Each resets it in a Finally block, even when the load throws.
        ''' </summary>
        Public Property IsLoading() As Boolean
            Get
                Return _isLoading
            End Get
            Protected Set(ByVal value As Boolean)
                _isLoading = value
            End Set
        End Property

        Public Overridable ReadOnly Property CanConfigure() As Boolean
            Get
                Return True
            End Get
        End Property

        Private _isConfigMode As Boolean

        ''' <summary>
        ''' Goes through SetValue so the view can rebind when configuration mode is switched.
        ''' </summary>
        Public Overridable Property IsConfigMode() As Boolean
            Get
                Return _isConfigMode
            End Get
            Set(ByVal value As Boolean)
                SetValue(Of Boolean)(_isConfigMode, value, "IsConfigMode")
            End Set
        End Property

        Private _highlightedButtons As SortedSet(Of String)

        Public Property HighlightedButtons() As SortedSet(Of String)
            Get
                ' The sorted set is created on first read. It holds the function names that macros
                ' have highlighted.
                If _highlightedButtons Is Nothing Then
                    _highlightedButtons = New SortedSet(Of String)
                End If
                Return _highlightedButtons
            End Get
            Set(ByVal value As SortedSet(Of String))
                SetValue(Of SortedSet(Of String))(_highlightedButtons, value, "HighlightedButtons")
            End Set
        End Property

#End Region

#Region "Methoden"

        ''' <summary>
        ''' Überträgt den geänderten Wert eines Datenfelds auf das Model.
        ''' </summary>
        ''' <param name="sender">Das Feld als DataFieldViewModel</param>
        ''' <param name="e"></param>
        Private Sub OnDialogDataFieldValueChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            ' The sender must be a DataFieldViewModel; the handler is registered only on
            ' DialogDataFields.FieldValueChanged.
            Dim field As DataFieldViewModel = TryCast(sender, DataFieldViewModel)

            If Model IsNot Nothing Then
                ' Scalar fields write ValueObject into the model. Fields with a ValueSet write the
                ' whole set under the same original name.
                If field.ValueSet Is Nothing Then
                    ' The compare before the write keeps the ping-pong with OnModelPropertyChanged
                    ' finite. The model write raises PropertyChanged, OnModelPropertyChanged finds
                    ' the values equal, and nothing is written back.
                    If Not Object.Equals(Model.Item(field.NameOriginal), field.ValueObject) Then
                        Model.Item(field.NameOriginal) = field.ValueObject
                    End If
                Else
                    If Not Object.Equals(Model.GetChild(field.NameOriginal), field.ValueSet) Then
                        Model.Item(field.NameOriginal) = field.ValueSet
                    End If
                End If
            End If

            ' DataChanged is raised even when the model already held the value, so listeners hear
            ' about every field edit.
            RaiseDataChanged(sender, e)
        End Sub

        Private Sub OnDialogDataFieldEnabledChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            Dim field As DataFieldViewModel = TryCast(sender, DataFieldViewModel)
            If Model IsNot Nothing Then
                ' When a field's enabled state changes, its read-only representation info in Model
                ' is updated.
                field.UpdateReadOnlyRepresentationInformation(Model)
            End If
        End Sub

        Protected Overridable Sub OnDialogDataFieldVisibilityChanged(ByVal sender As Object, ByVal e As VisibilityChangedEventArgs)
            Dim field As DataFieldViewModel = TryCast(sender, DataFieldViewModel)
            ' Changes that came from the representation info itself are skipped. Writing them back
            ' into Model would otherwise start the same update again.
            If Model IsNot Nothing AndAlso Not e.IsUpdatedFromRepresentationInfo Then
                field.UpdateHiddenRepresentationInformation(Model)
            End If
        End Sub

        ''' <summary>
        ''' Wenn sich "IsDirty" eines Datenfelds auf True ändert, wird auch IsDialogDirty auf True gesetzt.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Protected Sub OnDialogDataFieldIsDirtyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            'Andernfalls da nichts tun
            If e Is Nothing Then Return
            ' The dialog is marked dirty only when a field becomes dirty; a field becoming clean
            ' leaves IsDialogDirty unchanged.
            If sender Is Nothing Then Return
            Dim dvm As DataFieldViewModel = TryCast(sender, DataFieldViewModel)
            If dvm Is Nothing Then Return
            If Not dvm.IsDirty Then Return

            If Not IsDialogDirty Then
                ' The message is logged only on the transition from clean to dirty, not on every
                ' later dirty field.
                TraceLog.Logger.Verbose($"Dialog dirty gesetzt durch Feld '{dvm.Name}', Neuer Wert: '{dvm.Value}', Element '{Metadata.KeyValue}'")
            End If
            ' For a child part this setter forwards True to the root, so one dirty grid cell marks
            ' the whole dialog dirty.
            IsDialogDirty = True
            'zur Sicherheit die Warnmeldung noch mal anzeigen
            IgnoreWarnings = False
        End Sub

        Protected Sub OnDialogDataFieldHasErrorsChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            ' Passes empty part and uuid strings because the field belongs directly to this part.
            ' Grid rows can report their own part name and uuid through the overridable method
            ' below.
            DataFieldHasErrorsChanged("", "", CType(sender, DataFieldViewModel))
        End Sub

        ''' <summary>
        ''' Wird aufgerufen, wenn sich der Fehlerstatus eines Datenfelds geändert hat.
        ''' </summary>
        ''' <param name="subPartName">Can be string.Empty</param>
        ''' <param name="uuid">Can be string.Empty</param>
        ''' <param name="dataField">never nothing</param>
        Public Overridable Sub DataFieldHasErrorsChanged(ByVal subPartName As String, ByVal uuid As String, ByVal dataField As DataFieldViewModel)
        End Sub

        Private Sub OnModelPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            'Prop has changed on data container => update corresponding view model
            If Me.Model IsNot Nothing AndAlso Me.DataFields.ContainsKey(e.PropertyName) Then
                Dim dvm As DataFieldViewModel = Me.DataFields(e.PropertyName)
                If dvm IsNot Nothing Then
                    If dvm.ValueSet Is Nothing Then
                        If Not Object.Equals(Model.Item(dvm.NameOriginal), dvm.ValueObject) Then
                            'Wert vom Model in das Datenfeld übertragen
                            dvm.IsDialogRefresh = True '=====>>IsDirty wird hier nicht ausgewertet
                            dvm.ValueObject = Model.Item(dvm.NameOriginal)
                            dvm.IsDirty = True
                            dvm.IsDialogRefresh = False '=====>>IsDirty wird hier wieder ausgewertet
                        End If
                    Else
                        ' Sets are compared against GetChild but assigned from Item through
                        ' TryCast. A value that is not a DataContainerSet therefore clears
                        ' ValueSet.
                        If Not Object.Equals(Model.GetChild(dvm.NameOriginal), dvm.ValueSet) Then
                            'Wert vom Model in das Datenfeld übertragen
                            dvm.IsDialogRefresh = True '=====>>IsDirty wird hier nicht ausgewertet
                            dvm.ValueSet = TryCast(Model.Item(dvm.NameOriginal), DataContainerSet)
                            dvm.IsDirty = True
                            dvm.IsDialogRefresh = False '=====>>IsDirty wird hier wieder ausgewertet
                        End If
                    End If
                End If
            End If
        End Sub

        Private Sub OnDialogDataFieldFunctionButtonClick(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            ' The PropertyName of the click event is the name of the function to run.
            ExecuteMenuFunction(e.PropertyName)
        End Sub

        Private Sub OnIsAppInfoAlive(ByRef isAppInfoAlive As Boolean)
            ' Answers through the ByRef argument. It is True only when the presenter, its host and
            ' the host's AppInfo all exist.
            isAppInfoAlive = If(_presenter IsNot Nothing AndAlso _presenter.Host IsNot Nothing AndAlso _presenter.Host.AppInfo IsNot Nothing, True, False)
        End Sub


        Private Sub OnShowException(ByVal userFriendlyMessage As String, ByVal ex As Exception)

            ' The raw message is wrapped in a UserFriendlyClientException with the current app
            ' context. ShowException can then add user-friendly and technical details.
            ShowException(New UserFriendlyClientException(userFriendlyMessage, ex, TryGetAppContext()))
        End Sub

        Private Sub OnShowFailure(ByVal severity As DataActionResultMessageSeverity, ByVal message As String, ByVal fieldnameRef As String, ByVal detailText As String)
            ' Forwards to the overridable ShowFailure, which does nothing in the base class.
            ShowFailure(severity, message, fieldnameRef, detailText)
        End Sub


        Private Sub OnResolveMessageContextEvent(ByVal context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)
            ' Lets a derived part fill the ByRef titles. In the base class they are returned
            ' unchanged.
            ResolveMessageContext(context, subPartTitle, fieldTitle)
        End Sub

        Public Sub RaiseDataChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DataChanged(sender, e)
        End Sub

        Public Sub RaiseDataCreate(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DataCreate(sender, e)
        End Sub

        Public Sub RaiseLockScreen()
            RaiseEvent LockScreen()
        End Sub

        Public Sub RaiseUnlockScreen()
            RaiseEvent UnlockScreen()
        End Sub

        Public Sub RaiseContextMenuButtonHighlightingChanged(ByVal sender As Object, ByVal e As EventArgs(Of HighlightContextMenuButtonParameters))
            RaiseEvent ContextMenuButtonHighlightingChanged(sender, e)
        End Sub

        Public Sub ResetHighlightedButtons()
            ' The reset event is raised only when something was highlighted, so the view is not
            ' told to reset an empty set.
            If HighlightedButtons.Count > 0 Then
                RaiseEvent ContextMenuButtonHighlightingReset(Me, New EventArgs)
            End If
            HighlightedButtons.Clear()
        End Sub

        ''' <summary>
        ''' Overload resolution on the argument type picks the event. For example, a
        ''' SaveDataRecordParameters argument raises ExecuteCommitDataByMacro.
        ''' </summary>
        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of CallContextMenuParameters))
            RaiseEvent ExecuteFunctionByMacro(sender, e)
        End Sub

        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of SearchDataRecordParameters))
            RaiseEvent ExecuteDataSearchByMacro(sender, e)
        End Sub

        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of SaveDataRecordParameters))
            RaiseEvent ExecuteCommitDataByMacro(sender, e)
        End Sub

        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of LoadDataRecordParameters))
            RaiseEvent ExecuteDataServiceLoadByMacro(sender, e)
        End Sub

        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of ErrorToMessageListParameters))
            RaiseEvent ExecuteErrorToMessageListByMacro(sender, e)
        End Sub

        Public Sub RaiseExecuteFunctionByMacro(ByVal sender As Object, ByVal e As EventArgs(Of InfoToMessageListParameters))
            RaiseEvent ExecuteInfoToMessageListByMacro(sender, e)
        End Sub

        '------------------------ Daten handeln --------------------------------------------

        ''' <summary>
        ''' Lädt die Daten des Models in die Datenfelder.
        ''' Wird von SelectedDataChangedAsync, CreateAfterCancel und CreateAfterSave aufgerufen.
        ''' </summary>
        Public Sub LoadData()
            Dim before = HighResolutionTimer.Now()

            ' IsLoading stays True only while values are copied into the fields, and the Finally
            ' block clears it. The current-value macros below therefore run with IsLoading False.
            IsLoading = True
            Try
                If DataFields IsNot Nothing AndAlso Model IsNot Nothing Then


                    ' The False passed here is the second LoadData argument. ReLoadData instead
                    ' passes on its caller's computeIsDirtyAutomatically.
                    DataFields.LoadData(Model, False)

                    'Label des Reiters aktualisieren
                    If RequireDirtyTrue(Model) Then
                        IsDialogDirty = True
                    Else
                        IsDialogDirty = False
                    End If

                    'Falls eine Verarbeitung läuft, diese als temporär gespeichert betrachten
                    If Model.ContainsField("IsTemporarySaved") Then
                        IsDialogTemporarySaved = CType(Model.Item("IsTemporarySaved"), Boolean)
                    Else
                        IsDialogTemporarySaved = False
                    End If
                End If
            Finally
                IsLoading = False
            End Try

            If DataFields IsNot Nothing Then
                ' These macros run after loading has finished, so any field changes they make are
                ' ordinary edits.
                DataFields.ExecuteOnCurrentMacro()
            End If

            RaiseDataChanged(Me, New EventArgs)

            ' The elapsed time since the start of the load is logged together with the part key
            ' and three time thresholds passed to LogTime.
            TraceLog.Logger.LogTime("PartBase LoadData", before, TryGetMetadataKeyValue(), TimeSpan.FromSeconds(5), TimeSpan.FromMilliseconds(500), TimeSpan.FromMilliseconds(50))
        End Sub

        ''' <summary>
        ''' Wie LoadData, setzt aber lediglich alle Felder neu.
        ''' </summary>
        Public Sub ReLoadData(computeIsDirtyAutomatically As Boolean)
            Dim before = HighResolutionTimer.Now()
            IsLoading = True
            Try
                If DataFields IsNot Nothing AndAlso Model IsNot Nothing Then
                    ' Unlike LoadData, this neither recomputes the dirty or temporary-saved flags
                    ' nor runs the current-value macros.
                    DataFields.ReLoadData(Model, computeIsDirtyAutomatically)
                End If
            Finally
                IsLoading = False
            End Try
            RaiseDataChanged(Me, New EventArgs)

            TraceLog.Logger.LogTime("PartBase ReLoadData", before, TryGetMetadataKeyValue(), TimeSpan.FromSeconds(5), TimeSpan.FromMilliseconds(500), TimeSpan.FromMilliseconds(50))
        End Sub

        Public Sub ResetData()
            ' The blocking variant waits on the same code path. The returned task is already
            ' complete, so the wait returns at once.
            ResetDataAsync(CancellationToken.None, True).GetResultAndUnwrapException()
        End Sub

        Public Function ResetDataAsync(cancellationToken As CancellationToken) As Task
            Return ResetDataAsync(cancellationToken, False)
        End Function

        ''' <summary>
        ''' Sets the fields back to their defaults. synchronous marks the blocking path of ResetData;
        ''' the reset runs on the calling thread either way.
        ''' </summary>
        Private Function ResetDataAsync(cancellationToken As CancellationToken, synchronous As Boolean) As Task
            ' The reset runs before the method returns. Callers get back an already completed
            ' task.
            If DataFields IsNot Nothing Then
                DataFields.ResetData()
            End If
            Return Task.FromResult(True)
        End Function

        ''' <summary>
        ''' Loads the record template into the model; the base part has none, parts with templates
        ''' (data edit) override it. synchronous marks the blocking path of GetRecordTemplate.
        ''' </summary>
        Protected Overridable Function GetRecordTemplateAsync(cancellationToken As CancellationToken, synchronous As Boolean) As Task
            ' The base class has no template, so it returns an already completed task.
            Return Task.FromResult(True)
        End Function

        Private Sub GetRecordTemplate()
            ' Blocks on the overridable async version, passing synchronous True.
            GetRecordTemplateAsync(CancellationToken.None, True).GetResultAndUnwrapException()
        End Sub

        Public Function RequireDirtyTrue(ByVal data As DataContainer) As Boolean
            Dim result As Boolean = False
            If data IsNot Nothing Then
                ' Reads the representation-info tags of the given container. A Nothing container
                ' counts as having no tag and returns False.
                Dim repInfoManager As New RepresentationInformationTagsManager(data)
                result = repInfoManager.HasTag_SetDirtyTrue
            End If
            Return result
        End Function

        Public Function RequireDirtyFalse(ByVal data As DataContainer) As Boolean
            Dim result As Boolean = False
            If data IsNot Nothing Then
                ' Mirrors RequireDirtyTrue, but checks the SetDirtyFalse tag.
                Dim repInfoManager As New RepresentationInformationTagsManager(data)
                result = repInfoManager.HasTag_SetDirtyFalse
            End If
            Return result
        End Function

#End Region


#Region "Macro"

        Friend Overridable Function ExecuteMacroFunction(ByVal parameters As SearchDataRecordParameters) As Boolean
            Dim key1 As DataFieldViewModel
            Dim key2 As DataFieldViewModel
            Dim key3 As DataFieldViewModel
            ' Each requested key becomes a temporary DataFieldViewModel holding the macro's value
            ' and data type. The search dialog then edits it like an ordinary field.
            Dim partField As New DataPartField
            partField.DataType = parameters.Key1DataType
            Dim partViewModel = New DataFieldViewModel(partField)
            partViewModel.Value = parameters.Key1Value
            key1 = partViewModel
            key2 = Nothing
            key3 = Nothing
            ' Key2 and Key3 are created only when the macro supplies them. Otherwise they stay
            ' Nothing and the dialog gets no second or third field.
            If parameters.HasKey2 Then
                partField = New DataPartField
                partField.DataType = parameters.Key2DataType
                partViewModel = New DataFieldViewModel(partField)
                partViewModel.Value = parameters.Key2Value
                key2 = partViewModel
            End If
            If parameters.HasKey3 Then
                partField = New DataPartField
                partField.DataType = parameters.Key3DataType
                partViewModel = New DataFieldViewModel(partField)
                partViewModel.Value = parameters.Key3Value
                key3 = partViewModel
            End If
            Dim ee As New ShowSearchDialogEventArgs With {
                .Field1 = key1,
                .Matchcode1 = Nothing,
                .Field2 = key2,
                .Matchcode2 = Nothing,
                .Field3 = key3,
                .Matchcode3 = Nothing,
                .UserInputValue = "",
                .UserInputMatchcode = "",
                .PartFullname = parameters.FullName,
                .AdditionalParameters = AdHocFilterSearchParameters,
                .Closing = False,
                .Accepted = False}
            ' Filters stored earlier by a SearchDataRecordByParams callback travel with this
            ' request as AdditionalParameters.
            RaiseEvent ShowSearchDialog(Me, ee)
            ' The frame is attached only after the event has returned. Whatever ends the search
            ' must later clear the frame's Continue flag, or PushFrame blocks this macro for good.
            ee.DispFrame = New System.Windows.Threading.DispatcherFrame(True)
            System.Windows.Threading.Dispatcher.PushFrame(ee.DispFrame)
            ' The ad hoc filter applies to one search only; it is cleared once the dialog has
            ' finished.
            AdHocFilterSearchParameters = Nothing
            ' On accept, the keys are copied back in order, and the first empty key cancels. For
            ' example, Key1 "10" with an empty Key2 sets Key1Value to "10" and then Cancel to
            ' True. A closed dialog without accept always cancels.
            If ee.Accepted Then
                If key1 IsNot Nothing Then
                    parameters.Key1Value = key1.Value
                    parameters.Key1DataType = key1.DataType
                    parameters.Cancel = String.IsNullOrEmpty(key1.Value)
                Else
                    parameters.Cancel = True
                End If
                If Not parameters.Cancel AndAlso key2 IsNot Nothing Then
                    parameters.Key2Value = key2.Value
                    parameters.Key2DataType = key2.DataType
                    parameters.Cancel = String.IsNullOrEmpty(key2.Value)
                End If
                If Not parameters.Cancel AndAlso key3 IsNot Nothing Then
                    parameters.Key3Value = key3.Value
                    parameters.Key3DataType = key3.DataType
                    parameters.Cancel = String.IsNullOrEmpty(key3.Value)
                End If
            Else
                parameters.Cancel = True
            End If
            ' Returns True whether the search was accepted or not. The outcome is carried in
            ' parameters.Cancel.
            Return True
        End Function

        Public Sub ExecuteMacro(ByVal macros As Macros, ByVal title As String, ByRef cancel As Boolean)
            ' Convenience overloads that run the macros with isRecordInsert False.
            ExecuteMacro(macros, title, False, cancel)
        End Sub

        Public Sub ExecuteMacro(ByVal macros As Macros, ByVal title As String)
            ExecuteMacro(macros, title, False, False)
        End Sub

        ''' <summary>
        ''' Runs the part's macros under the given title (e.g. "PartName.AfterInsert"); their
        ''' callbacks go to this part. A failure is shown and cancels.
        ''' </summary>
        Public Sub ExecuteMacro(ByVal macros As Macros, ByVal title As String, ByVal isRecordInsert As Boolean, ByRef cancel As Boolean)
            cancel = False
            ' An empty or missing macro list returns with cancel False and creates no
            ' MacroHandler.
            If macros Is Nothing OrElse macros.Count = 0 Then Return
            Try
                ' The callback passes no field, so ErrorMessage callbacks from these macros go to
                ' HandleMacroErrorMessage rather than to a field.
                Dim handler As New MacroHandler(NormalMacroCallback(Nothing), False, isRecordInsert)
                handler.ExecuteMacros(macros, title, cancel)
            Catch ex As Exception
                ' Any exception from the macros is shown to the user and turned into cancel True;
                ' it is not thrown further.
                ShowException(New UserFriendlyClientException(PartHelper.ExecuteMacroErrorMessage(title), ex.Message, ex, TryGetAppContext()))
                cancel = True
            End Try
        End Sub

        ''' <summary>
        ''' The callback of macros run for a field of this part (or for the part itself when the
        ''' field is Nothing).
        ''' </summary>
        Private Function NormalMacroCallback(ByVal dataField As DataFieldViewModel) As MacroHandler.MacroCallback
            ' The field name is captured when the callback is built. Every callback from the macro
            ' then reports the same active field to OnMacroCallbackFromField.
            Dim fieldName = If(dataField IsNot Nothing, dataField.Name, Nothing)
            Return Sub(args) OnMacroCallbackFromField(args, fieldName)
        End Function

        Public Function TryGetAppContext() As ApplicationContext
            ' Returns Nothing instead of throwing when the presenter, its host or AppInfo is
            ' missing.
            If Presenter IsNot Nothing AndAlso Presenter.Host IsNot Nothing AndAlso Presenter.Host.AppInfo IsNot Nothing Then
                Return Presenter.Host.AppInfo
            End If
            Return Nothing
        End Function


        Public Function TryGetMetadataKeyValue() As String
            ' Returns Nothing when no metadata is set, so the timing log in LoadData still works.
            If Metadata IsNot Nothing Then
                Return Metadata.KeyValue
            End If
            Return Nothing
        End Function

        Public Sub ExecuteMacro(ByVal args As MacroHandlerExecuteMacroEventArgs)
            args.Cancel = False
            If args.Macros IsNot Nothing AndAlso args.Macros.Count > 0 Then
                Dim handler As MacroHandler
                Try
                    handler = New MacroHandler(NormalMacroCallback(args.DataField), False, False)
                    handler.IsFromField = args.IsFromField
                    handler.IsToField = args.IsToField
                    ' The macro title is prefixed with the part name. For example, part "Orders"
                    ' with MacroTitle "OnExit" runs as "Orders.OnExit".
                    handler.ExecuteMacros(args.Macros, Metadata.Name & "." & args.MacroTitle, args.Cancel)
                Catch ex As Exception
                    ' As in the other ExecuteMacro overload, failures are shown and turned into
                    ' Cancel True.
                    ShowException(New UserFriendlyClientException(PartHelper.ExecuteMacroErrorMessage(If(args IsNot Nothing, args.MacroTitle, "")), ex.Message, ex, TryGetAppContext()))
                    args.Cancel = True
                End Try
            End If
        End Sub

        Protected Overridable Sub ShouldRefreshList(ByVal resetSelectedItemIfNotFound As Boolean)
        End Sub

        Public Function CallDynamicMenuAsync(ByVal dllName As String, ByVal className As String, ByVal parameters As NamedParameters, ByVal cancellationToken As CancellationToken) As Task(Of FunctionSet)
            ' Forwards to PartHelper with this part's presenter as context.
            Return PartHelper.CallDynamicMenuAsync(_presenter, dllName, className, parameters, cancellationToken)
        End Function

        Public Function CallDataReference(ByVal dllName As String, ByVal className As String, ByVal parameters As NamedParameters, ByRef cancel As Boolean, ByRef cancelMessage As String) As NamedParameters
            Return PartHelper.CallDataReference(Presenter, dllName, className, parameters, cancel, cancelMessage)
        End Function

        Private Sub OnMacroHandlerReplacePlaceholdersEvent(ByVal sender As Object, ByVal e As MacroHandlerReplacePlaceholdersEventArgs)
            ' The result starts as an empty string, so an empty expression or a failed replacement
            ' leaves "".
            e.Result = ""
            If Not String.IsNullOrEmpty(e.Expression) Then
                Try
                    ' Placeholders are resolved through the field's own MacroCallback, not through
                    ' NormalMacroCallback.
                    Dim handler As New MacroHandler(e.DataField.MacroCallback, False, False)
                    e.Result = handler.ReplacePlaceholders(e.Expression)
                Catch ex As Exception
                    'Keine technischen Fachausdrücke, kein Englisch.
                    ShowException(New UserFriendlyClientException(My.Resources.Resources.ErrorOnReplacePlaceHolderFieldFormat(If(e.DataField IsNot Nothing, e.DataField.Name, "(unbekannt)")) & " " & MetadataConstants.PleaseContactYourSupport, ex, TryGetAppContext()))
                End Try
            End If
        End Sub

        Private Sub OnMacroHandlerExecuteExpressionEvent(ByVal sender As Object, ByVal e As MacroHandlerExpressionEventArgs)
            MacroHandlerExecuteExpression(e)
        End Sub

        Public Sub MacroHandlerExecuteExpression(e As MacroHandlerExpressionEventArgs)
            ' ResultBool stays False when the expression is empty or evaluation throws. The
            ' exception is shown, not rethrown.
            e.ResultBool = False
            If Not String.IsNullOrEmpty(e.Expression) Then
                Try
                    Dim handler As New MacroHandler(NormalMacroCallback(e.DataField), False, False)
                    e.ResultBool = handler.ExecuteExpression(e.Expression, e.MacroTitle)
                Catch ex As Exception
                    'Keine technischen Fachausdrücke, kein Englisch.
                    ShowException(New UserFriendlyClientException(My.Resources.Resources.ErrorOnSolveExpressionForFieldFormat(If(e.DataField IsNot Nothing, e.DataField.Name, "(unbekannt)")) & " " & MetadataConstants.PleaseContactYourSupport, ex, TryGetAppContext()))
                End Try
            End If
        End Sub

        Public Sub MacroHandlerSolveExpression(ByVal macroSender As Object, ByVal e As MacroHandlerExpressionEventArgs)
            e.ResultString = ""
            If Not String.IsNullOrEmpty(e.Expression) Then
                Try
                    'Wir haben einen Sub-Scope bzw. Call Stack
                    Dim macroSenderHandler As MacroHandler = Nothing
                    Dim solvingMacroHandler As MacroHandler = Nothing
                    ' When the sender is a running MacroHandler, a new handler built from it keeps
                    ' that handler's local variables. Expressions inside a macro can then see
                    ' them; other callers get a fresh handler without them.
                    If macroSender IsNot Nothing Then
                        macroSenderHandler = TryCast(macroSender, MacroHandler)
                    End If
                    If macroSenderHandler IsNot Nothing Then
                        solvingMacroHandler = New MacroHandler(macroSenderHandler)
                        e.ResultString = solvingMacroHandler.SolveExpressionKeepLocalVars(e.Expression, e.MacroTitle)
                        Return
                    Else
                        solvingMacroHandler = New MacroHandler(NormalMacroCallback(e.DataField), False, False)
                        e.ResultString = solvingMacroHandler.SolveExpression(e.Expression, e.MacroTitle)
                    End If
                Catch ex As Exception
                    'Keine technischen Fachausdrücke, kein Englisch.
                    ShowException(New UserFriendlyClientException(My.Resources.Resources.ErrorOnSolveExpressionFormat(If(e.Expression, "(unbekannt)")), ex, TryGetAppContext()))
                End Try
            End If
        End Sub

        Private Sub OnMacroHandlerExecuteMacroEvent(ByVal sender As Object, ByVal e As MacroHandlerExecuteMacroEventArgs)
            ExecuteMacro(e)
        End Sub

        Private _adHocFilterSearchParameters As MacroInterpreter.AdHocFilterSearchParameters = Nothing

        ''' <summary>
        ''' Set by the SearchDataRecordByParams callback and consumed by the next search dialog,
        ''' which clears it afterwards.
        ''' </summary>
        Protected Property AdHocFilterSearchParameters() As MacroInterpreter.AdHocFilterSearchParameters
            Get
                Return _adHocFilterSearchParameters
            End Get
            Set(ByVal value As MacroInterpreter.AdHocFilterSearchParameters)
                _adHocFilterSearchParameters = value
            End Set
        End Property

        Protected Overridable Sub HandleNavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer)
            'Hier nichts implementieren, Implementation mit notwendiger Logik in der jeweiligen abgeleiteten Klasse
        End Sub

        Protected Overridable Sub HandleNavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            'Hier nichts implementieren, Implementation mit notwendiger Logik in der jeweiligen abgeleiteten Klasse
        End Sub

        Protected Overridable Sub HandleFieldReferenceSkipToDataEditMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            'Hier nichts implementieren, Implementation mit notwendiger Logik in der jeweiligen abgeleiteten Klasse
        End Sub

        Protected Overridable Sub HandleFunctionSkipToDataEditMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            'Hier nichts implementieren, Implementation mit notwendiger Logik in der jeweiligen abgeleiteten Klasse
        End Sub

        Protected Sub HandleMetadataMacroCallback(args As MacroCallbackArgs, index As Integer)
            If Metadata Is Nothing Then Return
            ' Passes this part's metadata and its "Fields" child set to ForceMetadata; a part
            ' without metadata ignores the call.
            NavigationPartMacroCallbackHandler.ForceMetadata(args, Metadata, Metadata.GetChild(Of DataContainerSet)("Fields"))
        End Sub

        ''' <summary>
        ''' MacroCallback-Behandlung für Dialog
        ''' </summary>
        ''' <param name="activeMacroFieldname">Ist der Feldname des gerade bearbeiteten Makros.</param>
        ''' <param name="args"></param>
        Private Sub OnMacroCallbackFromField(ByVal args As MacroCallbackArgs, ByVal activeMacroFieldname As String)
            ' The value -1 is outside the named states and stands for cancel or no answer. It is
            ' the result whenever no message box was shown.
            Const MessageBoxStateCancelOrNotAvailable As MessageBoxState = CType(-1, MessageBoxState) 'Cancel oder Anfrage bei OK-Only-Dialogen
            Dim result As MessageBoxState = MessageBoxStateCancelOrNotAvailable
            ' Callbacks are ignored until a presenter with a host exists, because every branch
            ' below may need the host.
            If _presenter Is Nothing Then Return
            If _presenter.Host Is Nothing Then Return
            Try
                ' The first switch handles every callback type that does not target a field and
                ' returns. Only the field-related types listed in the first case continue to the
                ' name resolution below.
                Select Case args.Type
                    Case CallbackType.GetFieldValue, CallbackType.SetFieldValue, CallbackType.SetFieldActiveState, CallbackType.SetFieldVisibilityState,
                         CallbackType.SetFieldReadOnlyState, CallbackType.InsertText, CallbackType.SetFieldValueFormatEx,
                         CallbackType.GetFieldUiState, CallbackType.GetFieldVisibilityStatus, CallbackType.GetFieldReadonlyStatus,
                         CallbackType.GetFieldItemCount, CallbackType.GetDataRefValue, CallbackType.RefreshDataReference
                        ' Feldbezogene Aufrufe werden unten behandelt
                        Exit Select
                    Case CallbackType.ErrorMessage
                        If args.MessageFieldParameters.Message IsNot Nothing Then
                            ' An error raised while a field's macro runs is attached to that field
                            ' as an error message. Without an active field it is shown in a
                            ' message box.
                            If Not String.IsNullOrEmpty(activeMacroFieldname) Then
                                DataFields.Item(activeMacroFieldname).SetErrorMessageAsync(args.MessageFieldParameters.Message.MessageText, "")
                            Else
                                HandleMacroErrorMessage(args.MessageFieldParameters)
                            End If
                        End If
                        Return
                    Case CallbackType.DialogCheckMessage
                        If args.MessageFieldParameters.Message IsNot Nothing Then
                            Dim isDataEditPartControl As Boolean = TypeOf _presenter Is DataEdit.DataEditPartControl
                            ' For data-edit parts, the presenter is notified before and after the
                            ' modal box. The answer is mapped to a MessageBoxState and returned
                            ' through the parameters.
                            If isDataEditPartControl Then _presenter.NotifyModalMessageOpened()
                            result = PartHelper.GetMacroMessageBoxState(_presenter.Host.ShowModalMessageBox(_presenter, args.MessageFieldParameters.Message.MessageText, args.MessageFieldParameters.Message.Type, args.MessageFieldParameters.Message.Title, args.MessageFieldParameters.Message.ButtonText1, args.MessageFieldParameters.Message.ButtonText2, args.MessageFieldParameters.Message.HasCancelButton, isDataEditPartControl, args.MessageFieldParameters.Message.DefaultButton))
                            If isDataEditPartControl Then _presenter.NotifyModalMessageClosed()
                        End If
                        args.MessageFieldParameters.State = result
                        Return
                    Case CallbackType.CallMacroDll
                        PartHelper.CallMacroDll(_presenter, args)
                        Return
                    Case CallbackType.VbaCall
                        args.VbaCallParameters.Result = PartHelper.VbaCall(_presenter, args.VbaCallParameters.VbaCall, args.VbaCallParameters.Parameters)
                        Return
                    Case CallbackType.GetMessage
                        PartHelper.GetMessage(_presenter.Host.AppInfo, args)
                        Return
                    Case CallbackType.SearchDataRecordByParams
                        ' Only stored here; the filters take effect when the next search dialog
                        ' opens.
                        AdHocFilterSearchParameters = args.AdHocFilterSearchParameters
                        Return
                    Case CallbackType.OpenContextMenu
                        If args.CallContextMenuParameters.SkipToDataLevel Then
                            ' The flag is cleared before the hook is called, so the request moves
                            ' to the data level only once.
                            args.CallContextMenuParameters.SkipToDataLevel = False
                            HandleFunctionSkipToDataEditMacroCallback(args, activeMacroFieldname)
                        Else
                            ExecuteMacroFunction(args.CallContextMenuParameters)
                        End If
                        Return
                    Case CallbackType.SearchDataRecordByFunction
                        ExecuteMacroFunction(args.SearchDataRecordParameters)
                        Return
                    Case CallbackType.CommitData
                        ExecuteMacroFunction(args.SaveDataRecordParameters)
                        Return
                    Case CallbackType.LoadDataRecordByKeyNamed
                        ExecuteMacroFunction(args.LoadDataRecordParameters)
                        Return
                    Case CallbackType.HighlightContextMenuButton
                        ' The set keeps one entry per function name. The change event is raised
                        ' after every call, even when the name was already in the requested state.
                        If args.HighlightContextMenuButtonParams.State Then
                            If Not HighlightedButtons.Contains(args.HighlightContextMenuButtonParams.FunctionName) Then
                                HighlightedButtons.Add(args.HighlightContextMenuButtonParams.FunctionName)
                            End If
                        Else
                            If HighlightedButtons.Contains(args.HighlightContextMenuButtonParams.FunctionName) Then
                                HighlightedButtons.Remove(args.HighlightContextMenuButtonParams.FunctionName)
                            End If
                        End If
                        RaiseContextMenuButtonHighlightingChanged(Me, New EventArgs(Of HighlightContextMenuButtonParameters)(args.HighlightContextMenuButtonParams))
                        Return
                    Case CallbackType.ErrorToMessageList
                        ExecuteMacroFunction(args.ErrorToMessageListParameters)
                        Return
                    Case CallbackType.InfoToMessageList
                        ExecuteMacroFunction(args.InfoToMessageListParameters)
                        Return
                    Case CallbackType.ShowSelectionDialog
                        ShowSelectionDialog(args.SelectionDialogParameters)
                        Return
                    Case CallbackType.RefreshList
                        ShouldRefreshList(True)
                        Return
                    Case CallbackType.OpenReport
                        Presenter.OpenReport(args.OpenReportParameters.PartKey, args.OpenReportParameters.InParameters, args.OpenReportParameters.SuppressSelectionDialog)
                        Return
                    Case CallbackType.AddRecentListEntry
                        Dim entryValues As New List(Of String)
                        ' The recent-list entry always has four slots: Key1, Matchcode1, Key2,
                        ' Matchcode2. An empty value becomes Nothing so that the slot positions
                        ' stay fixed.
                        If String.IsNullOrEmpty(args.AddRecentListEntryParameters.Key1) Then
                            entryValues.Add(Nothing)
                        Else
                            entryValues.Add(args.AddRecentListEntryParameters.Key1)
                        End If
                        If String.IsNullOrEmpty(args.AddRecentListEntryParameters.Matchcode1) Then
                            entryValues.Add(Nothing)
                        Else
                            entryValues.Add(args.AddRecentListEntryParameters.Matchcode1)
                        End If
                        If String.IsNullOrEmpty(args.AddRecentListEntryParameters.Key2) Then
                            entryValues.Add(Nothing)
                        Else
                            entryValues.Add(args.AddRecentListEntryParameters.Key2)
                        End If
                        If String.IsNullOrEmpty(args.AddRecentListEntryParameters.Matchcode2) Then
                            entryValues.Add(Nothing)
                        Else
                            entryValues.Add(args.AddRecentListEntryParameters.Matchcode2)
                        End If
                        ' An entry is added only when both Key1 and Matchcode1 are given; the rest
                        ' of the values are kept, even when empty.
                        If Not String.IsNullOrEmpty(args.AddRecentListEntryParameters.Key1) And Not String.IsNullOrEmpty(args.AddRecentListEntryParameters.Matchcode1) Then
                            TraceLog.Logger.LogInformation("AddRecentListEntry: part='{0}', FieldName='{1}', Key1='{2}', Matchcode1='{3}', Key2='{4}', Matchcode2='{5}'",
                                                           Metadata.KeyValue,
                                                           args.AddRecentListEntryParameters.FieldName,
                                                           args.AddRecentListEntryParameters.Key1,
                                                           args.AddRecentListEntryParameters.Matchcode1,
                                                           args.AddRecentListEntryParameters.Key2,
                                                           args.AddRecentListEntryParameters.Matchcode2)
                            RecentListManager.Instance.AddToRecentList(Metadata.KeyValue, args.AddRecentListEntryParameters.FieldName, args.AddRecentListEntryParameters.Key1, entryValues)
                        End If
                        Return
                    Case Else
                        Return
                End Select

                Dim dataFieldVM As DataFieldViewModel = Nothing  'gilt für Dialog und Grid
                Dim fieldName As String = String.Empty
                Select Case args.Type
                    ' Each field-related type reads the field name from its own parameter object.
                    ' Special names such as "IsDirty" or "DialogState" are answered before any
                    ' lookup.
                    Case CallbackType.GetFieldValue
                        fieldName = args.GetFieldValueParams.PropertyName
                        If IsGetSpecialFieldValueHandled(args, fieldName) Then Return
                    Case CallbackType.SetFieldValue
                        fieldName = args.SetFieldValueParams.FieldName
                        If IsSetSpecialFieldValueHandled(args, fieldName) Then Return
                    Case CallbackType.SetFieldActiveState
                        fieldName = args.SetFieldActiveStateParams.FieldName
                    Case CallbackType.SetFieldVisibilityState
                        fieldName = args.SetFieldVisibilityStateParams.FieldName
                    Case CallbackType.SetFieldReadOnlyState
                        fieldName = args.SetFieldReadOnlyStateParams.FieldName
                    Case CallbackType.SetFieldValueFormatEx
                        fieldName = args.SetFieldValueParams.FieldName
                    Case CallbackType.GetFieldUiState, CallbackType.GetFieldVisibilityStatus, CallbackType.GetFieldReadonlyStatus
                        fieldName = args.GetFieldUiStateParams.FieldName
                    Case CallbackType.GetFieldItemCount
                        fieldName = args.GetFieldItemCountParams.FieldName
                    Case CallbackType.InsertText
                        fieldName = args.InsertTextParameters.FieldName
                    Case CallbackType.RefreshDataReference
                        fieldName = args.RefreshDataReferenceParameters.FieldName
                    Case CallbackType.GetDataRefValue
                        fieldName = args.GetDataRefValueParameters.FieldName
                End Select

                ' Zuerst herausfinden, ob es eine DataReference des Field ist
                Dim index As Integer = 0
                ' The name is split at dots. For example, "Lines(3).Price" gives ["Lines(3)",
                ' "Price"]; the first part selects the field and the rest is passed on.
                Dim fieldnameParts = fieldName.Split("."c).ToList
                ' On a part without a parent, a leading "$Parent." is dropped, so "$Parent.Total"
                ' resolves to "Total" here.
                If fieldnameParts.Count > 1 AndAlso "$Parent".Equals(fieldnameParts.Item(0), StringComparison.OrdinalIgnoreCase) AndAlso ParentPartViewModel Is Nothing Then
                    fieldnameParts.RemoveAt(0)
                End If
                fieldName = fieldnameParts.Item(0)
                ' A bracket suffix selects the row index. "$IndexSelected" gives -1 and
                ' "$UuidSelected" gives -2. Any other text goes through Integer.TryParse, which
                ' gives 0 (all rows) when it is not a number. "Lines(3)" yields field "Lines" with
                ' index 3.
                If fieldName.Contains("(") And fieldName.Contains(")") Then
                    Dim indexLeft As Integer = fieldName.IndexOf("(", StringComparison.Ordinal)
                    Dim indexRight As Integer = fieldName.IndexOf(")", StringComparison.Ordinal)
                    Dim indexStr As String = fieldName.Substring(indexLeft + 1, indexRight - indexLeft - 1)
                    fieldName = fieldName.Substring(0, indexLeft)
                    If indexStr.Equals("$IndexSelected", StringComparison.OrdinalIgnoreCase) Then
                        index = -1
                    ElseIf indexStr.Equals("$UuidSelected", StringComparison.OrdinalIgnoreCase) Then
                        index = -2
                    Else
                        Integer.TryParse(indexStr, index)
                    End If
                End If

                ' The remaining name parts are joined and written back into the args. A row or
                ' parent that receives the same args then resolves "Price" rather than
                ' "Lines(3).Price". GetDataRefValue keeps its full name.
                If fieldnameParts.Count > 1 Then
                    Dim restArray(fieldnameParts.Count - 2) As String
                    For i = 0 To restArray.Length - 1
                        restArray(i) = fieldnameParts(i + 1)
                    Next
                    Dim fieldNameRest As String = String.Join(".", restArray)
                    Select Case args.Type
                        Case CallbackType.GetFieldValue : args.GetFieldValueParams.PropertyName = fieldNameRest
                        Case CallbackType.SetFieldValue, CallbackType.SetFieldValueFormatEx : args.SetFieldValueParams.FieldName = fieldNameRest
                        Case CallbackType.SetFieldActiveState : args.SetFieldActiveStateParams.FieldName = fieldNameRest
                        Case CallbackType.SetFieldVisibilityState : args.SetFieldVisibilityStateParams.FieldName = fieldNameRest
                        Case CallbackType.SetFieldReadOnlyState : args.SetFieldReadOnlyStateParams.FieldName = fieldNameRest
                        Case CallbackType.GetFieldUiState, CallbackType.GetFieldVisibilityStatus, CallbackType.GetFieldReadonlyStatus : args.GetFieldUiStateParams.FieldName = fieldNameRest
                        Case CallbackType.GetFieldItemCount : args.GetFieldItemCountParams.FieldName = fieldNameRest
                        Case CallbackType.InsertText : args.InsertTextParameters.FieldName = fieldNameRest
                        Case CallbackType.RefreshDataReference : args.RefreshDataReferenceParameters.FieldName = fieldNameRest
                    End Select
                End If

                ' "$Parent" with a parent present hands the rewritten args to the parent part.
                ' This repeats for chained "$Parent" prefixes.
                If "$Parent".Equals(fieldName, StringComparison.OrdinalIgnoreCase) Then
                    ParentPartViewModel.OnMacroCallbackFromField(args, activeMacroFieldname)
                    Return
                ElseIf "$NavigationPart".Equals(fieldName, StringComparison.OrdinalIgnoreCase) Then
                    HandleNavigationPartMacroCallback(args, index)
                    Return
                ElseIf "$Metadata".Equals(fieldName, StringComparison.OrdinalIgnoreCase) Then
                    HandleMetadataMacroCallback(args, index)
                    Return
                ElseIf "$NavigationSelection".Equals(fieldName, StringComparison.OrdinalIgnoreCase) Then
                    HandleNavigationSelectionMacroCallback(args, activeMacroFieldname)
                    Return
                ElseIf "$Data".Equals(fieldName, StringComparison.OrdinalIgnoreCase) Then
                    HandleFieldReferenceSkipToDataEditMacroCallback(args, activeMacroFieldname)
                    Return
                End If
                ' '*' bedeutet, dass derselbe Aufruf mit denselben Parametern an alle Felder weitergeleitet werden soll
                If "*".Equals(fieldName) Then
                    ' "*" applies the call to every field of the part. HandlePartFieldMacro acts
                    ' on "*" only for the enabled, visibility and read-only setters.
                    For Each field In DataFields.Values
                        HandlePartFieldMacro(args, index, field, fieldName)
                    Next
                    Return
                End If
                'War das Feld ein Grid oder ein einfaches Feld?
                If DataFields.TryGetValue(fieldName, dataFieldVM) Then
                    HandlePartFieldMacro(args, index, dataFieldVM, fieldName)
                Else
                    ' Auch Models von DataEdit-Parts sollen in Makros angesprochen werden können
                    If Model IsNot Nothing AndAlso (args.Type = CallbackType.SetFieldValue) Or (args.Type = CallbackType.GetFieldValue) Then
                        HandleDataFieldMacro(args, Model, fieldnameParts, 0)
                    Else
                        ' Im Makro wurde auf ein nicht vorhandenes Feld verwiesen. Dieser Fehler soll ins Log geschrieben werden
                        TraceLog.Logger.Error(My.Resources.Resources.ErrorFieldDoesNotExistInDialogFormat(args.MacroTitle, fieldName))
                    End If
                End If
            Catch ex As Exception
                ' Rethrows the exception unchanged, so callback failures reach whoever invoked the
                ' callback, for example the Catch in ExecuteMacro.
                Throw
            End Try
        End Sub

#Region "Dialoge"
        Private Sub ShowSelectionDialog(macroParams As SelectionDialogParameters)
            ' Die Selektions-Dialoge werden nicht wieder verwendet, daher braucht auch der State nicht zurückgesetzt zu werden
            macroParams.Cancel = False
            ' The dialog's settings are never saved from a macro call, and the containing part's
            ' key goes along as ContainerPartKey.
            Dim dlg As New SelectionDialogModalParameters() With
            {
                .PartFullname = macroParams.PartKey,
                .ContainerPartKey = Metadata.KeyValue,
                .InParams = macroParams.InParameters,
                .DoNotSaveInputValues = macroParams.DoNotSaveInputValues,
                .CanSaveUserSettings = False
            }
            Presenter.ShowSelectionDialogModal(dlg)

            ' An error message from the dialog cancels the macro and is shown. Otherwise the macro
            ' is canceled exactly when the dialog did not succeed, and any output parameters are
            ' handed back.
            If Not String.IsNullOrEmpty(dlg.ErrorMessage) Then
                macroParams.Cancel = True
                ShowErrorMessage(dlg.ErrorMessage)
            Else
                macroParams.Cancel = Not dlg.Success
                'Es wird immer ein Result zurückgegeben, wenn irgendwelche Output params definiert sind
                macroParams.OutParameters = dlg.OutParams
            End If
        End Sub
#End Region

        Public Overridable Sub HandleMacroErrorMessage(ByVal message As MessageFieldParameters)
            ' Shows the message as a modal error box with the part title. The mapped answer is not
            ' stored anywhere.
            PartHelper.GetMacroMessageBoxState(_presenter.Host.ShowModalMessageBox(_presenter, message.Message.MessageText, MessageType.Error, _presenter.Metadata.Title, "", "", True, False, Nothing))
        End Sub

        Protected Overridable Sub ShowFailure(ByVal severity As DataActionResultMessageSeverity, ByVal message As String, ByVal fieldnameRef As String, ByVal detailText As String)
            'Basisimplementation macht nichts
        End Sub

        Protected Overridable Sub ResolveMessageContext(ByVal context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)
            'Basisimplementation macht nichts
        End Sub

        Public Overridable Sub ShowException(ByVal ex As Exception)
            Dim strMessage As String = Nothing
            Dim strDetails As String = Nothing

            ' Every exception is first normalized into a message and a details text. The details
            ' are appended after a blank line only when there are any.
            NormalException(ex, strMessage, strDetails)

            ' Without a presenter, host or metadata, nothing is shown and the exception is dropped
            ' silently.
            If _presenter IsNot Nothing AndAlso _presenter.Host IsNot Nothing AndAlso _presenter.Metadata IsNot Nothing Then
                _presenter.Host.ShowCustomMessageBox(_presenter, strMessage & If(String.IsNullOrEmpty(strDetails), "", Environment.NewLine & Environment.NewLine & strDetails), MessageType.Error, _presenter.Metadata.Title, "", "", True, True, False, Nothing)
            End If

        End Sub

        Public Sub NormalException(ex As Exception, ByRef strMessage As String, ByRef strDetails As String)
            Dim dialogUFEx As UserFriendlyClientException = TryCast(ex, UserFriendlyClientException)
            ' A plain exception is wrapped with the current app context, so user-friendly and
            ' technical details are available for any exception type.
            If dialogUFEx Is Nothing Then
                dialogUFEx = New UserFriendlyClientException(ex, TryGetAppContext())
            End If

            strMessage = dialogUFEx.Message
            strDetails = dialogUFEx.UserFriendlyDetails
            If Not String.IsNullOrEmpty(dialogUFEx.TechnicalDetails) Then
                ' Technical details are appended below a fixed separator line. The user-friendly
                ' text comes first and the technical text last.
                strDetails &= Environment.NewLine & "---------- Technische Details ---------------------------------------" & Environment.NewLine & dialogUFEx.TechnicalDetails
            End If

        End Sub

        Protected Overridable Sub ShowErrorMessage(ByVal errorMessageIn As String)
            ' Assumes a presenter exists; only the host and metadata are checked before the box is
            ' shown.
            If _presenter.Host IsNot Nothing AndAlso _presenter.Metadata IsNot Nothing Then
                _presenter.Host.ShowCustomMessageBox(_presenter, errorMessageIn, MessageType.Error, _presenter.Metadata.Title, "", "", True, True, False, Nothing)
            End If
        End Sub

        Private Function IsSetSpecialFieldValueHandled(ByVal args As MacroCallbackArgs, ByVal fieldname As String) As Boolean
            ' These names are handled without any field lookup, and True is returned even when
            ' nothing could be set. A field called "DialogState", "IsDirty" or "IsTemporarySaved"
            ' can therefore not be written by a macro.
            If "DialogState".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                ' Lesezeichen aktualisieren
                Dim vm = TryCast(Me, DataEditPartViewModel)
                Dim newState As DialogState
                ' The state changes only on a DataEditPartViewModel and only when the text parses
                ' as a DialogState name.
                If vm IsNot Nothing AndAlso [Enum].TryParse(Of DialogState)(args.SetFieldValueParams.Value, newState) Then
                    vm.State = newState
                End If
                Return True
            ElseIf "IsDirty".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                ' IsDirty aktualisieren
                IsDialogDirty = CType(args.SetFieldValueParams.Value, Boolean)
                Return True
            ElseIf "IsTemporarySaved".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                ' IsTemporarySaved aktualisieren
                IsDialogTemporarySaved = CType(args.SetFieldValueParams.Value, Boolean)
                Return True
            End If
            Return False
        End Function

        Private Function IsGetSpecialFieldValueHandled(ByVal args As MacroCallbackArgs, ByVal fieldname As String) As Boolean
            If "DialogState".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                Dim vm As DataEditPartViewModel
                ' Spezial-Fall Grid:
                If TypeOf Me Is RowViewModel Then
                    vm = TryCast(CType(Me, RowViewModel).ParentPartViewModel, DataEditPartViewModel)
                Else
                    vm = TryCast(Me, DataEditPartViewModel)
                End If
                If vm IsNot Nothing Then
                    args.GetFieldValueParams.DataType = DataTypeSimple.String
                    args.GetFieldValueParams.Result = vm.State.ToString
                End If
                Return True
            ElseIf "IsDirty".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    ' The value is returned only when the root has its DataFields. It is given as
                    ' a Boolean string through Conversion.ToString.
                    If main.DataFields IsNot Nothing Then
                        args.GetFieldValueParams.DataType = DataTypeSimple.Boolean
                        args.GetFieldValueParams.Result = Conversion.ToString(CObj(IsDialogDirty), False, args.GetFieldValueParams.DataType)
                    End If
                End If
                Return True
            ElseIf "IsTemporarySaved".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                Dim main = GetMainPartViewModel()
                If main IsNot Nothing Then
                    If main.DataFields IsNot Nothing Then
                        args.GetFieldValueParams.DataType = DataTypeSimple.Boolean
                        args.GetFieldValueParams.Result = Conversion.ToString(CObj(IsDialogTemporarySaved), False, args.GetFieldValueParams.DataType)
                    End If
                End If
                Return True
            ElseIf "AppDate".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                ' The application date and year come from the app context. Without a context the
                ' result stays unset, but the name still counts as handled.
                Dim appContext = TryGetAppContext()
                If appContext IsNot Nothing Then
                    args.GetFieldValueParams.DataType = DataTypeSimple.DateTime
                    args.GetFieldValueParams.Result = Conversion.ToString(appContext.ApplicationDate, False, args.GetFieldValueParams.DataType)
                End If
                Return True
            ElseIf "AppYear".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                Dim appContext = TryGetAppContext()
                If appContext IsNot Nothing Then
                    args.GetFieldValueParams.DataType = DataTypeSimple.Integer
                    args.GetFieldValueParams.Result = Conversion.ToString(appContext.ApplicationYear, False, args.GetFieldValueParams.DataType)
                End If
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Bearbeitet ein Datenfeld-Makro
        ''' </summary>
        ''' <param name="args"></param>
        ''' <param name="index">-1 für $IndexSelected, -2 für $UuidSelected, 0 für alle Zeilen, sonst 1-basierter Zeilenindex</param>
        ''' <param name="field">Das Datenfeld</param>
        ''' <param name="fieldname">Name des Datenfeldes</param>
        Private Sub HandlePartFieldMacro(ByVal args As MacroCallbackArgs, ByVal index As Integer, ByVal field As DataFieldViewModel, ByVal fieldname As String)
            Dim comboboxVm As DataFieldComboboxViewModel
            ' A grid field arrives as a DataFieldMultiEditViewModel and takes the row-based branch
            ' below; every other field is handled directly.
            Dim gridVm As DataFieldMultiEditViewModel = TryCast(field, DataFieldMultiEditViewModel)

            comboboxVm = TryCast(field, DataFieldComboboxViewModel)

            If "*".Equals(fieldname) Then
                Select Case args.Type
                    Case CallbackType.SetFieldActiveState ' Setzen eines Aktiv-Status
                        field.IsEnabled = args.SetFieldActiveStateParams.State
                    Case CallbackType.SetFieldVisibilityState ' Setzen eines Sichtbarkeits-Status
                        field.Visibility = If(args.SetFieldVisibilityStateParams.State, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
                    Case CallbackType.SetFieldReadOnlyState ' Setzen eines ReadOnly-Status
                        field.IsReadOnly = args.SetFieldReadOnlyStateParams.State
                End Select
            Else
                If gridVm Is Nothing Then
                    Select Case args.Type
                        Case CallbackType.GetFieldValue ' Abrufen eines Eigenschafts-Wertes vom Datenfeld
                            args.GetFieldValueParams.DataType = Conversion.DataTypeDataRecordToSimple(field.DataType)
                            args.GetFieldValueParams.IsValueList = field.IsMultiValueField
                            ' Multi-value fields return ResultList only when the list has entries;
                            ' an empty multi-value field returns its single invariant value
                            ' instead.
                            If args.GetFieldValueParams.IsValueList AndAlso
                                  field.ValueList IsNot Nothing AndAlso
                                  field.ValueList.Count > 0 Then
                                args.GetFieldValueParams.ResultList = field.ValueList
                            Else
                                args.GetFieldValueParams.Result = field.ValueInvariant
                            End If
                        Case CallbackType.SetFieldValue ' Setzen eines Eigenschafts-Wertes
                            Dim value As String = args.SetFieldValueParams.Value
                            ' Over-long short text is cut to MaxLength with a warning. For
                            ' example, a 14-character value for a field with MaxLength 10 keeps
                            ' its first 10 characters.
                            If field.DataType = DataTypeDataRecord.ShortText AndAlso
                                  value IsNot Nothing AndAlso
                                  field.MaxLength > 0 AndAlso
                                  value.Length > field.MaxLength Then

                                value = value.Substring(0, field.MaxLength)
                                TraceLog.Logger.LogWarning("Dem Textfeld '{0}' wurde ein Wert zugewiesen, der länger als die maximal zulässigen {1} Zeichen war. Der Wert wurde daher automatisch auf die maximal zulässige Länge gekürzt.",
                                    field.Name,
                                    field.MaxLength.ToString(System.Globalization.CultureInfo.CurrentCulture))
                            End If
                            ' With RespectIsDirty the value is assigned through the ValueInvariant
                            ' setter. Without it the value is converted and passed to LoadData
                            ' instead.
                            If args.SetFieldValueParams.RespectIsDirty Then
                                field.ValueInvariant = value
                            Else
                                field.LoadData(field.ValueFromInvariant(value))
                            End If
                        Case CallbackType.SetFieldActiveState ' Setzen eines Aktiv-Status
                            field.IsEnabled = args.SetFieldActiveStateParams.State
                        Case CallbackType.SetFieldVisibilityState ' Setzen eines Sichtbarkeits-Status
                            field.Visibility = If(args.SetFieldVisibilityStateParams.State, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
                        Case CallbackType.SetFieldReadOnlyState ' Setzen eines ReadOnly-Status
                            field.IsReadOnly = args.SetFieldReadOnlyStateParams.State
                        Case CallbackType.SetFieldValueFormatEx ' Setzen eines Datenfelds auf null
                            If args.SetFieldValueParams.RespectIsDirty Then
                                field.ValueInvariant = Nothing
                            Else
                                field.LoadData(field.ValueFromInvariant(Nothing))
                            End If
                        Case CallbackType.GetFieldUiState ' Abrufen eines Aktiv-Status
                            args.GetFieldUiStateParams.State = field.IsEnabled
                        Case CallbackType.GetFieldVisibilityStatus ' Abrufen eines Sichtbarkeits-Status
                            args.GetFieldUiStateParams.State = (field.Visibility = Windows.Visibility.Visible)
                        Case CallbackType.GetFieldReadonlyStatus ' Abrufen eines ReadOnly-Status
                            args.GetFieldUiStateParams.State = field.IsReadOnly
                        Case CallbackType.GetFieldItemCount
                            ' ItemCount is supported only on grid fields, so on a simple field
                            ' this throws to the macro.
                            Throw GetNewExceptionMacroFunctionItemCount(args.GetFieldItemCountParams.FieldName)
                        Case CallbackType.InsertText
                            ' ValueExtension is set to the text and cleared right after. It holds
                            ' the text only while its setter runs, and the next InsertText again
                            ' starts from Nothing.
                            field.ValueExtension = args.InsertTextParameters.Text
                            field.ValueExtension = Nothing
                        Case CallbackType.GetDataRefValue
                            ' Value is cleared first. Each failed check below leaves it Nothing
                            ' and sets an error text instead.
                            args.GetDataRefValueParameters.Value = Nothing
                            If field Is Nothing Then
                                args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorFieldDoesNotExistsFormat(args.GetDataRefValueParameters.FieldName)
                                Return
                            End If
                            If comboboxVm Is Nothing Then
                                args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorFieldIsNotComboBoxFormat(args.GetDataRefValueParameters.FieldName)
                                Return
                            End If
                            If comboboxVm.Entries Is Nothing OrElse comboboxVm.Entries.Count = 0 Then
                                args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorFieldHasNoEntriesFormat(args.GetDataRefValueParameters.FieldName)
                                Return
                            End If
                            If Not comboboxVm.IsDataReference Then
                                args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorFieldIsNotDataReferenceFormat(args.GetDataRefValueParameters.FieldName)
                                Return
                            End If
                            Dim dataRefField As RealTimeData.Common.DataReferenceField = comboboxVm.Metadata.DataReference.Fields.TryGetItem(args.GetDataRefValueParameters.Column)
                            If dataRefField Is Nothing Then
                                args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorColumnDoesNotExistInDataReferenceFormat(args.GetDataRefValueParameters.Column, comboboxVm.Metadata.DataReference.KeyValue)
                                Return
                            End If
                            Dim entry As DataFieldComboBoxEntry
                            ' The first combobox entry is used whose IndexedKey equals the field's
                            ' value (ignoring case) and that has the requested column. Its column
                            ' value and data type are returned.
                            For Each entry In comboboxVm.Entries.Where(Function(item)
                                                                           Return String.Equals(field.Value, item.IndexedKey, StringComparison.InvariantCultureIgnoreCase) AndAlso
                                                                           item.DataReferenceFields IsNot Nothing AndAlso
                                                                           item.DataReferenceFields.ContainsKey(args.GetDataRefValueParameters.Column)
                                                                       End Function)
                                args.GetDataRefValueParameters.Value = entry.DataReferenceFields.Item(args.GetDataRefValueParameters.Column)
                                args.GetDataRefValueParameters.DataType = Conversion.DataTypeExtendedToSimple(dataRefField.DataType)
                                Return
                            Next
                            args.GetDataRefValueParameters.Error = My.Resources.Resources.ErrorFieldValueDoesNotExistInDataReferenceFormat(args.GetDataRefValueParameters.FieldName, field.Value, comboboxVm.Metadata.DataReference.KeyValue, args.GetDataRefValueParameters.Column)
                        Case CallbackType.RefreshDataReference
                            If Not IsNothing(comboboxVm) AndAlso comboboxVm.IsDataReference Then
                                Dim filter As IExpression = Nothing
                                ' The filter text has its placeholders replaced before it is
                                ' parsed. An empty filter reloads the references with a Nothing
                                ' filter.
                                If Not String.IsNullOrEmpty(comboboxVm.DataReferenceFilter) Then
                                    Dim e As New MacroHandlerReplacePlaceholdersEventArgs(comboboxVm.DataReferenceFilter)
                                    comboboxVm.MacroHandlerReplacePlaceholders(e)
                                    filter = Conversion.StringToExpression(e.Result)
                                End If
                                comboboxVm.LoadDataReferencesWithFilter(filter, False)
                            Else
                                TraceLog.Logger.LogError("Die Makro-Funktion 'DatenReferenzAktualisieren' wurde mit einem Feld als Parameter aufgerufen, welches keine Datenreferenz-Combobox bezeichnet.")
                            End If
                    End Select
                Else
                    Dim uuid As New List(Of String)()
                    ' "$UuidSelected" works only for reading and returns the uuids of the selected
                    ' rows. Any write with it throws a MacroException.
                    If index = -2 Then
                        'Welche Tabellenzeilen wurden selektiert?
                        If args.Type = CallbackType.GetFieldValue Then
                            For Each row As RowViewModel In gridVm.SelectedItems
                                uuid.Add(row.DataFields.GetUuidFromModel())
                            Next
                        Else
                            Throw New MacroException(String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} kann nur schreibgeschützt verwendet werden, In Makro '{1}'.", "$UuidSelected", args.MacroTitle))
                        End If
                    ElseIf index = -1 Then
                        ' With no rows selected, a warning is logged and the loop below does
                        ' nothing. A read then returns an empty list.
                        If gridVm.SelectedItems Is Nothing OrElse gridVm.SelectedItems.Count = 0 Then
                            TraceLog.Logger.LogWarning("In Makro '{0}' wird auf '{1}' verwiesen, es sind aber keine Datensätze (mehr) selektiert.", args.MacroTitle, "$IndexSelected")
                        End If
                        ' Aktion auf alle selektierten Zeilen-Datenfelder anwenden
                        For Each row As RowViewModel In gridVm.SelectedItems
                            ' Each selected row resolves the rest of the name itself. For reads,
                            ' every row's result is collected into the list, which here holds
                            ' values rather than uuids.
                            row.OnMacroCallbackFromField(args, field.Name)
                            If args.Type = CallbackType.GetFieldValue Then
                                uuid.Add(args.GetFieldValueParams.Result)
                            End If
                        Next
                    ElseIf index = 0 Then
                        ' Index 0 means the whole grid. UI-state calls act on the grid field
                        ' itself, ItemCount returns the row count, and all other calls are applied
                        ' to every row.
                        Select Case args.Type
                            Case CallbackType.SetFieldActiveState ' Setzen eines Aktiv-Status
                                field.IsEnabled = args.SetFieldActiveStateParams.State
                            Case CallbackType.SetFieldVisibilityState ' Setzen eines Sichtbarkeits-Status
                                field.Visibility = If(args.SetFieldVisibilityStateParams.State, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
                            Case CallbackType.SetFieldReadOnlyState ' Setzen eines ReadOnly-Status
                                field.IsReadOnly = args.SetFieldReadOnlyStateParams.State
                            Case CallbackType.GetFieldUiState ' Abrufen eines Aktiv-Status
                                args.GetFieldUiStateParams.State = field.IsEnabled
                            Case CallbackType.GetFieldVisibilityStatus ' Abrufen eines Sichtbarkeits-Status
                                args.GetFieldUiStateParams.State = (field.Visibility = Windows.Visibility.Visible)
                            Case CallbackType.GetFieldReadonlyStatus ' Abrufen eines ReadOnly-Status
                                args.GetFieldUiStateParams.State = field.IsReadOnly
                            Case CallbackType.GetFieldItemCount
                                args.GetFieldItemCountParams.Count = gridVm.Items.Count
                            Case Else
                                'Aktion auf alle Zeilen-Datenfelder anwenden
                                For Each row As RowViewModel In gridVm.Items
                                    row.OnMacroCallbackFromField(args, field.Name)
                                    If args.Type = CallbackType.GetFieldValue Then
                                        uuid.Add(args.GetFieldValueParams.Result)
                                    End If
                                Next
                        End Select
                        'Aktion auf ausgewählte Zeile anwenden
                    ElseIf index > 0 Then
                        ' Positive indexes are 1-based, so "Lines(1)" addresses Items(0). Any
                        ' result stays the single value the row wrote into the args.
                        gridVm.Items(index - 1).OnMacroCallbackFromField(args, field.Name)
                    End If
                    ' For index 0, -1 or -2, a read always returns a string list, even when it
                    ' holds only one row's value or none.
                    If index <= 0 AndAlso args.Type = CallbackType.GetFieldValue Then
                        ' bei ValueList wird die Liste als Result angegeben
                        args.GetFieldValueParams.DataType = DataTypeSimple.String
                        args.GetFieldValueParams.IsValueList = True
                        args.GetFieldValueParams.ResultList = uuid
                    End If
                End If
            End If
        End Sub

        Private Function GetNewExceptionMacroFunctionItemCount(fieldName As String) As InvalidOperationException
            ' The message is German and names the field, since it is shown to macro authors.
            Return New InvalidOperationException("Die Makro-Funktion ItemCount() kann nicht auf Feld '" & fieldName & "' angewendet werden.")
        End Function

        ''' <summary>
        ''' Behandelt (rekursiv) Makro-Aufrufe auf Felder beliebiger Tiefe des Objektmodells, die nicht mit Datenreferenzfeldern zu tun haben.
        ''' Als Feldname kann auch "$Parent" verwendet werden. In diesem Fall wird der Aufruf an das Elternmodell delegiert.
        ''' </summary>
        ''' <param name="args"></param>
        ''' <param name="data"></param>
        ''' <param name="fieldnames"></param>
        ''' <param name="level">Aufrufender Level und damit auch Index des nächsten Levels nach Aufruf</param>
        Private Shared Sub HandleDataFieldMacro(ByVal args As MacroCallbackArgs,
                                                ByVal data As DataContainer,
                                                ByVal fieldnames As IList(Of String),
                                                ByVal level As Integer)
            ' The recursion ends on a missing container, for example when TryGetItem finds no row,
            ' or when all name parts have been used.
            If data Is Nothing Then Return
            If level > fieldnames.Count - 1 Then Return
            Dim fieldname As String = fieldnames(level)
            Dim index As Integer = 0
            level = level + 1
            ' Each level reads its own bracket index. A non-numeric index gives 0, which visits
            ' every child container.
            If fieldname.Contains("(") And fieldname.Contains(")") Then
                Dim indexLeft As Integer = fieldname.IndexOf("(", StringComparison.Ordinal)
                Dim indexRight As Integer = fieldname.IndexOf(")", StringComparison.Ordinal)
                Dim indexStr As String = fieldname.Substring(indexLeft + 1, indexRight - indexLeft - 1)
                fieldname = fieldname.Substring(0, indexLeft)
                Integer.TryParse(indexStr, index)
            End If
            If "$Parent".Equals(fieldname, StringComparison.OrdinalIgnoreCase) Then
                ' "$Parent" climbs two steps, from the container through its DataContainerSet to
                ' the owning container. When that structure is not there, the call ends without
                ' doing anything.
                If TypeOf data.Parent Is DataContainerSet AndAlso TypeOf data.Parent.Parent Is DataContainer Then
                    HandleDataFieldMacro(args, TryCast(data.Parent.Parent, DataContainer), fieldnames, level)
                End If
            ElseIf data.ContainsField(fieldname) Then
                Select Case args.Type
                    Case CallbackType.GetFieldValue
                        ' Reads and writes use the simple data type of the value currently stored
                        ' in the field. A Set converts the incoming text to that type before
                        ' storing it.
                        args.GetFieldValueParams.DataType = Conversion.DataTypeSimpleFromSystem(data.Item(fieldname).GetType)
                        args.GetFieldValueParams.Result = Conversion.ToString(data.Item(fieldname), False, args.GetFieldValueParams.DataType)
                    Case CallbackType.SetFieldValue
                        If data.ContainsField(fieldname) Then
                            args.SetFieldValueParams.DataType = Conversion.DataTypeSimpleFromSystem(data.Item(fieldname).GetType)
                        End If
                        data.Item(fieldname) = Conversion.Convert(args.SetFieldValueParams.Value, args.SetFieldValueParams.DataType, False)
                End Select
            ElseIf TypeOf data.GetChild(fieldname) Is DataContainerSet Then
                Dim childSet As DataContainerSet = TryCast(data.GetChild(fieldname), DataContainerSet)
                ' For a child set, index 0 applies the rest of the path to every child. A positive
                ' index selects one child, 1-based. For example, "Lines(2).Price" reaches the
                ' second child's Price.
                If index = 0 Then
                    For Each dataCtr As DataContainer In childSet
                        HandleDataFieldMacro(args, dataCtr, fieldnames, level)
                        Console.Out.WriteLine(data.FieldNames.ToString)
                    Next
                ElseIf index > 0 Then
                    HandleDataFieldMacro(args, childSet.TryGetItem(index - 1), fieldnames, level)
                End If
            Else
                ' A name that is neither a field nor a child set of the container throws a
                ' MacroException carrying the macro title and the name.
                Throw New MacroException(String.Format(System.Globalization.CultureInfo.CurrentCulture, My.Resources.Resources.ErrorFieldDoesNotExistInModel, args.MacroTitle, fieldname))
            End If
        End Sub

        Public Overridable Function GetMainPartViewModel() As PartViewModelBase
            Dim main As PartViewModelBase
            Dim parent As PartViewModelBase = GetParentPartViewModel()
            ' A part without a parent is its own root.
            If parent Is Nothing Then
                Return Me
            End If
            main = GetParentPartViewModel()
            ' The loop climbs parent links until one returns Nothing. For a grid row under a grid
            ' part under a dialog part, main ends as the dialog part.
            While parent IsNot Nothing
                parent = main.GetParentPartViewModel()
                If parent IsNot Nothing Then
                    main = parent
                End If
            End While
            Return main
        End Function

        Public Function GetParentPartViewModel() As PartViewModelBase
            ' Returns the ParentPartViewModel set in ReInit; derived classes use it through
            ' GetMainPartViewModel and the macro "$Parent" prefix.
            Return ParentPartViewModel
        End Function
#End Region

#Region "Handle Fieldname Ref"

        ''' <summary>
        ''' Sucht das Datenfeld, holt die Uuid aus der Datenreihe, um die Zeile zu bestimmen.
        ''' Holt die Titel der Teilpart und des Felds.
        ''' </summary>
        ''' <param name="fieldnameRef">subpartName + "." + uuid + "-" + fieldname</param>
        ''' <param name="subPartName">Name der Teilpart</param>
        ''' <param name="subPartTitle">Titel der Teilpart</param>
        ''' <param name="uuid">Uuid der Datenreihe für das entsprechende Feld</param>
        ''' <param name="fieldname"></param>
        ''' <param name="fieldTitle">Feldtitel, bei Tabellenzellen mit vorangestelltem Tabellentitel</param>
        ''' <param name="dataField"></param>
        Public Sub ParseFieldnameRef(ByVal fieldnameRef As String,
                                 ByRef subPartName As String,
                                 ByRef subPartTitle As String,
                                 ByRef uuid As String,
                                 ByRef fieldname As String,
                                 ByRef fieldTitle As String,
                                 ByRef dataField As DataFieldViewModel)

            subPartName = ""
            subPartTitle = ""
            uuid = ""
            fieldname = ""
            fieldTitle = ""
            dataField = Nothing
            Dim dataFieldMulti As DataFieldMultiEditViewModel = Nothing
            ' The reference is first split into part name, uuid and field name. An empty part name
            ' means a field of this part; otherwise it names a grid field whose row has that uuid.
            DialogErrorItem.ParseFullnameWithUuid(fieldnameRef, subPartName, uuid, fieldname)
            ParseFieldRefDataField(subPartName, fieldname, dataField)

            'Wenn das Datenfeld von einer Kindpart stammt, das Grid-Datenfeld und den Grid-Titel holen
            ParseFieldRefMultiEdit(subPartName, uuid, fieldname, dataField, dataFieldMulti)

            ' Grid fields take the grid's configured title as the part title; otherwise the raw
            ' part name is used.
            If dataFieldMulti IsNot Nothing Then
                subPartTitle = dataFieldMulti.TitleConfigured
            Else
                subPartTitle = subPartName
            End If

            If dataField Is Nothing Then
                ' An empty fieldname tells callers that the field could not be resolved.
                fieldname = "" 'Um anzudeuten, dass das Feld nicht gefunden wurde
            Else
                ParseFieldRefTitle(dataField, dataFieldMulti, fieldTitle)
            End If
        End Sub

        ''' <summary>
        ''' Ermittelt das Datenfeld, wenn es direkt zu dieser Part gehört.
        ''' </summary>
        ''' <param name="subPartName"></param>
        ''' <param name="fieldname"></param>
        ''' <param name="dataField"></param>
        Public Sub ParseFieldRefDataField(ByVal subPartName As String, ByVal fieldname As String, ByRef dataField As DataFieldViewModel)
            ' Fields are matched here only when no sub-part name was given.
            If subPartName.Length = 0 AndAlso DataFields.Keys.Contains(fieldname) Then
                dataField = DataFields.Item(fieldname)
            End If
        End Sub

        ''' <summary>
        ''' Füllt die übergebenen Parameter dataField und dataFieldMulti mit Daten, wenn das Datenfeld Bestandteil des Grids ist
        ''' </summary>
        ''' <param name="subPartName">Name des MultiDataEditViewModel</param>
        ''' <param name="uuid">Uuid der Datenreihe</param>
        ''' <param name="fieldname">Muss ein Datenfeld sein</param>
        ''' <param name="dataField">Wird durch das Datenfeld der Zeile bestimmt</param>
        ''' <param name="dataFieldMulti"></param>
        Public Sub ParseFieldRefMultiEdit(ByVal subPartName As String, ByVal uuid As String, ByVal fieldname As String,
                                                        ByRef dataField As DataFieldViewModel, ByRef dataFieldMulti As DataFieldMultiEditViewModel)

            ' subPartName bezeichnet die Part, die den Multi-Part enthält.
            Dim row As RowViewModel
            If subPartName.Length > 0 Then
                ' The sub-part name is used as a DataFields key and cast to the grid view model.
                ' The uuid selects the row, and the cell's field is taken from that row.
                dataFieldMulti = CType(DataFields.Item(subPartName), DataFieldMultiEditViewModel)
                row = dataFieldMulti.GetRowVmByUuid(uuid)
                ' Datenfeld aus der Datenreihe nehmen für die Übergabe der Eigenschaften
                dataField = dataFieldMulti.GetCellDataField(row, fieldname)
            End If
        End Sub

        ''' <summary>
        ''' Ermittelt den Feldtitel.
        ''' </summary>
        ''' <param name="dataField"></param>
        ''' <param name="dataFieldMulti"></param>
        ''' <param name="fieldTitle"></param>
        Public Sub ParseFieldRefTitle(ByRef dataField As DataFieldViewModel,
                                      ByVal dataFieldMulti As DataFieldMultiEditViewModel,
                                      ByRef fieldTitle As String)
            fieldTitle = ""
            If dataField IsNot Nothing Then
                fieldTitle = dataField.TitleConfigured
                If dataFieldMulti IsNot Nothing Then
                    ' Grid cells get the grid title as a prefix. For example, grid "Lines" with
                    ' column "Price" gives "Lines-Price".
                    fieldTitle = dataFieldMulti.TitleConfigured & "-" & dataField.TitleConfigured
                End If
            End If
        End Sub
#End Region

        Public Function DefineFunctionForDataService(ByVal actionName As String, ByVal param1Name As String, ByVal param1Value As String) As [Function]
            Dim systemName As String = ""
            Dim login As String = ""
            Dim ClientServer As String = Metadata.KeyValue
            Dim solution As String = ""

            ' System name and login are parsed out of this part's solution key. They are used to
            ' build the key of the generic "DataServiceExecute" call.
            Formatting.ParseMetadataSolutionKey(ClientServer, solution, systemName, login)

            Dim callDataService As New FunctionCall With {
                .KeyValue = Formatting.BuildMetadataSolutionKey("DataServiceExecute", systemName, login),
                .Id = "DataServiceExecute",
                .PackageId = Metadata.PackageId,
                .PartnerId = Metadata.PartnerId,
                .State = DataContainerState.Modified,
                .Type = FunctionCallType.ServiceExecute}
            'Function zusammensetzen
            Dim functionCallParameter3 As String = Nothing
            ' An optional single parameter is encoded as name:="value". For example, "Id" and "7"
            ' become Id:="7"; with no name the third parameter stays Nothing.
            If Not String.IsNullOrEmpty(param1Name) Then
                functionCallParameter3 = param1Name & ":=""" & param1Value & """"
            End If

            ' The action name also serves as key, name and titles, so the resulting Function is
            ' identified only by that name.
            Dim calledFunction As [Function] = New [Function] With {
                .FunctionCallParameter1 = actionName,
                .FunctionCallParameter2 = "Vollstaendig : Ersetzen ; Felder und Kinder : Felder und Kinder",
                .FunctionCallParameter3 = functionCallParameter3,
                .IsMultiselectSupported = True,
                .KeyValue = actionName,
                .Name = actionName,
                .Title = actionName,
                .TitleShort = actionName,
                .Type = FunctionBehavior.Regular,
                .FunctionCall = callDataService}
            Return calledFunction

        End Function

        Public Sub ShowWaitCursor()
            ' Only raises the event; the view decides how to show the wait cursor.
            RaiseEvent ShowWaitCursorEvent()
        End Sub

        Public Sub HideWaitCursor()
            RaiseEvent HideWaitCursorEvent()
        End Sub

        ''' <summary>
        ''' Maps a field name to a "uuid|column" string that GetFocusTableInfo reads.
        ''' </summary>
        Protected Property SetFocussToTable() As System.Collections.Generic.Dictionary(Of String, String)

        Public Sub GetFocusTableInfo(ByVal fieldname As String, ByRef focusedUUID As String, ByRef focusedColumnname As String)

            focusedUUID = Nothing
            focusedColumnname = Nothing

            ' Both outputs start as Nothing, and a missing map or entry leaves them that way.
            If SetFocussToTable IsNot Nothing Then
                Dim focusValue As String = ""
                If SetFocussToTable.TryGetValue(fieldname, focusValue) Then
                    ' The entry is split at "|". For example, "ab12|Price" gives uuid "ab12" and
                    ' column "Price"; an empty uuid part leaves focusedUUID Nothing.
                    Dim addInfoArray As String() = focusValue.Split("|")
                    If addInfoArray(0).Length > 0 Then focusedUUID = addInfoArray(0)
                    focusedColumnname = addInfoArray(1)
                End If
            End If
        End Sub

        ''' <summary>Gibt die Referenzen dieses ViewModels frei.</summary>
        Public Overridable Sub release()
            _dataFields = Nothing
            _detailDataFieldControls = Nothing
            _multiDataEditFields = Nothing
            ' Presenter and ParentDataFieldViewModel are cleared through their setters, so the
            ' latter raises a change notification. The other references are cleared directly.
            Presenter = Nothing
            _parentPartViewModel = Nothing
            ParentDataFieldViewModel = Nothing
            _metadata = Nothing
            ' The Model setter turns Nothing into a new empty DataContainer, so Model is still not
            ' Nothing after release.
            Model = Nothing ' DataContainer, (erster) Listen-DS, Zeilen-DC
            StoredModel = Nothing ' DataContainer, (erster) Listen-DS, Zeilen-DC
        End Sub

    End Class

End Namespace
