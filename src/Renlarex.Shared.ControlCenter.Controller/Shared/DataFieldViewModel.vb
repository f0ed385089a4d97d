' View model for one data field of a data mask. It keeps the field's value as text, derives object
' and invariant-culture forms from the field metadata, validates it, and tracks enabled,
' read-only, visibility and dirty state. It reaches its surroundings only through events:
' DataFieldToParentEvent asks the owning part to run macros and expressions, report failures or
' read model values, and DataFieldToViewEvent asks the bound view for focus, pending input or a
' commit. The load methods set IsDialogRefresh around a value assignment, so the PropertyChanged
' handler treats that change as a load and decides dirty marking, change events and which macro
' chain runs. Read-only, disabled and hidden state travel through a DataContainer's representation
' information: BuildModel writes it and EvaluateRepresentationInformation reads it back.
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataRecords
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.Extensions
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.SData.Syndication
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Windows
Imports System.Windows.Media
Imports Renlarex.Shared.SData

Namespace [Shared]

    ''' <summary>
    ''' The debugger shows the DebuggerDisplay text, for example "'Kunde' = '42' (...)", instead of
    ''' only the type name.
    ''' </summary>
    <DebuggerDisplay("{DebuggerDisplay,nq}")>
    Friend Class DataFieldViewModel
        Inherits ViewModelBase
        Implements IAsyncInitializedViewModel

        Public Delegate Sub DataFieldToParentHandler(sender As Object, e As DataFieldToParentEventArgs)
        Public Delegate Sub DataFieldToViewHandler(sender As Object, e As DataFieldToViewEventArgs)
        Public Delegate Sub DataFieldValueChangedHandler(sender As Object, e As ComponentModel.PropertyChangedEventArgs)

        ''' <summary>
        ''' Every request this field makes of its owner goes through this one event, and the enum
        ''' value in the arguments selects the request. Several callers read results back out of the
        ''' arguments right after raising it, so handlers have to fill them in synchronously.
        ''' </summary>
        Public Event DataFieldToParentEvent As DataFieldToParentHandler
        Public Event DataFieldValueChanged As DataFieldValueChangedHandler
        ''' <summary>
        ''' The flag is passed by reference and a handler sets it. With no handler attached it stays
        ''' False, and OnPropertyChangedDataField then ignores Value, IsEnabled and Visibility
        ''' changes.
        ''' </summary>
        Public Event IsCurrentAppInfoAliveEvent(ByRef isAlive As Boolean)
        Public Event DataFieldToViewEvent As DataFieldToViewHandler

        ''' <summary>
        ''' Read by almost every property. UpdateTempMetaData_DataType and DataReferenceInfoFields
        ''' also write into this object.
        ''' </summary>
        Protected _metadataField As DataPartField

        ''' <summary>
        ''' True while state is applied from representation information or reset without
        ''' notification. IsEnabled and IsDirty changes are then not reported to the owner, and
        ''' Visibility changes carry the flag along.
        ''' </summary>
        Private _isUpdatedFromRepresentationInfo As Boolean

        Private _isDialogRefresh As Boolean
        Private _IsLoadNewData As Boolean
        Private _IsEmptyDataClassValidate As Boolean
        Private _ValueList As List(Of String)
        Private _titleConfigured As String = Nothing
        Private _decimalPlaces As Short = 0
        ''' <summary>
        ''' True only inside ReLoadData (when requested) and LoadNewData. It makes a loaded value
        ''' mark the field dirty.
        ''' </summary>
        Private _computeIsDirtyAutomatically As Boolean = False
        ''' <summary>
        ''' True only inside LoadData(String). It makes a loaded value still raise
        ''' DataFieldValueChanged.
        ''' </summary>
        Private _maintainDataContainer As Boolean = False
        ''' <summary>
        ''' Normally None. Start or Finish changes how the Value setter stores and announces the
        ''' next value, and the setter puts it back to None.
        ''' </summary>
        Private _multiBindingState As UnattendedState
        ''' <summary>
        ''' Receives the previous _value each time the Value setter gets past its no-change check.
        ''' </summary>
        Private _oldValue As String
        Private _IsDataClassCreateKeyInput As Boolean
        Private _value As String = ""
        Private _valueSet As DataContainerSet
        Private _visibility As Visibility
        Private _functionButtonVisibility As Visibility = Visibility.Collapsed
        Private _functionButtonCommand As DelegateCommand
        Private _isEnabled As Boolean
        Private _isReadOnly As Boolean
        Private _isTabStop As Boolean
        Private _hasFirstFocus As Boolean
        Private _doneFirstFocus As Boolean
        ''' <summary>
        ''' Validate uses this message, together with _errorDetails, as the last fallback when no
        ''' other check fails.
        ''' </summary>
        Private _errorMessageAsync As String
        Private _errorDetails As String
        Private _infoMessageAsync As String
        Private _infoDetails As String
        Private _macroCallback As MacroHandler.MacroCallback
        Private _isAutocompletePossible As Boolean
        Private _isDataTemporary As Boolean
        Private _funcGetFuncTitle As Func(Of String, String)
        Private _textBoxAlignment As HorizontalAlignment = HorizontalAlignment.Stretch
        Private _minWidth As Double

        Private _asyncPostInitializeTask As Task
        Private _parentViewModel As PartViewModelBase
        Private _valueExtension As String

        Private _IsInPropertyChanged As Boolean

        ''' <summary>
        ''' Enumeration für den Editierstatus, wenn ein Datenfeld an mehrere Widgets gebunden ist.
        ''' </summary>
        Friend Enum UnattendedState
            None
            ''' <summary>
            ''' Start stores the text silently. Finish stores it and announces it even when the text
            ''' is unchanged.
            ''' </summary>
            Start
            Finish
            IsDataClassCreateKeyInput
        End Enum

#Region " Konstruktoren "

        ''' <summary>
        ''' Both constructors go through _New. This one treats the field's data as non-temporary, so
        ''' BuildModel writes it.
        ''' </summary>
        Public Sub New(metadataField As DataPartField)

            MyBase.New()
            _New(metadataField, False)
        End Sub

        Public Sub New(metadataField As DataPartField, isDataTemporary As Boolean)

            MyBase.New()
            _New(metadataField, isDataTemporary)
        End Sub

        ''' <summary>
        ''' The order matters. Defaults are applied between BeginInit and EndInit, and the
        ''' PropertyChanged handler is attached last, so the defaults set during construction
        ''' trigger none of the owner, view or macro reactions in OnPropertyChangedDataField.
        ''' </summary>
        Private Sub _New(metadataField As DataPartField, isDataTemporaryIn As Boolean)

            _metadataField = metadataField
            _isDataTemporary = isDataTemporaryIn
            _isTabStop = _metadataField.IsTabStop
            FunctionButtonCommand = New DelegateCommand(AddressOf OnExecuteFunctionButtonCommand)

            BeginInit()
            SetDefaults()
            EndInit()

            AddHandler PropertyChanged, AddressOf OnPropertyChangedDataField
        End Sub

#End Region

#Region " Ereignisse - Aufrufe "

        ''' <summary>
        ''' isAlive comes back through the reference parameter after the event handlers have run.
        ''' </summary>
        Protected Sub RaiseIsCurrentAppInfoAlive(ByRef isAlive As Boolean)

            RaiseEvent IsCurrentAppInfoAliveEvent(isAlive)
        End Sub

        Protected Sub RaiseMacroCallback(args As MacroCallbackArgs)
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.MacroCallback) With {.MacroCallbackArgs = args})
        End Sub

        ''' <summary>
        ''' The arguments start out with the incoming value, and the handler's result is copied
        ''' back. If no handler changes args.Value, valueIn keeps its original text.
        ''' </summary>
        Protected Sub RaiseGetValueFromModel(fieldName As String, useCurrentCulture As Boolean, ByRef valueIn As String)

            Dim args = New GetValueFromModelEventArgs() With {
                .FieldName = fieldName,
                .UseCurrentCulture = useCurrentCulture,
                .Value = valueIn
            }
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.GetValueFromModel) With {.GetValueFromModelArgs = args})
            valueIn = args.Value
        End Sub

        Protected Sub RaiseShowException(userFriendlyMessage As String, ex As Exception)

            Dim args = New ShowExceptionEventArgs() With {
                .UserFriendlyMessage = userFriendlyMessage,
                .Ex = ex
            }
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.ShowException) With {.ShowExceptionArgs = args})
        End Sub

        ''' <summary>
        ''' Bundles a failure message with its severity, the field it refers to and the detail text,
        ''' and hands it to the owner.
        ''' </summary>
        Protected Sub RaiseShowFailure(
            severity As DataActionResultMessageSeverity,
            message As String,
            fieldnameRef As String,
            detailText As String
        )
            Dim args = New ShowFailureEventArgs() With {
                .Severity = severity,
                .Message = message,
                .FieldnameRef = fieldnameRef,
                .DetailText = detailText
            }
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.ShowFailure) With {.ShowFailureArgs = args})
        End Sub

        ''' <summary>
        ''' Despite its name, this overload raises ResolveMessageContext. Both titles are in-out:
        ''' the owner may replace them, and the replaced values are copied back to the caller.
        ''' </summary>
        Protected Sub RaiseShowFailure(
            context As String,
            ByRef subPartTitle As String,
            ByRef fieldTitle As String
        )
            Dim args = New ResolveMessageContextEventArgs() With {
                .Context = context,
                .SubPartTitle = subPartTitle,
                .FieldTitle = fieldTitle
            }
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.ResolveMessageContext) With {.ResolveMessageContextArgs = args})
            subPartTitle = args.SubPartTitle
            fieldTitle = args.FieldTitle
        End Sub

#End Region

#Region ""

        ''' <summary>
        ''' Metadaten
        ''' </summary>
        Public ReadOnly Property Metadata As DataPartField
            Get
                Return _metadataField
            End Get
        End Property

        ''' <summary>
        ''' Property wird von Parentviewmodel gesetzt, um asynchrone Aktionen im Datenfeldviewmodel zu puffern.
        ''' </summary>
        Public Property IsDialogRefresh As Boolean
            Get
                ' Also reports True while the parent part is in caching mode, even when the flag
                ' was never set here. Validation and the after-change macro chain are then
                ' skipped.
                Return _isDialogRefresh OrElse IsDialogInCachingMode
            End Get
            Set
                _isDialogRefresh = Value
            End Set
        End Property

        Private ReadOnly Property IsDialogInCachingMode As Boolean
            Get
                Return ParentViewModel IsNot Nothing AndAlso ParentViewModel.IsDialogInCachingMode
            End Get
        End Property

        ''' <summary>
        ''' Default-Verhalten von WPF: Bei der Read-Operation wird returned, ob die Property
        ''' geändert worden ist. Bei der Write-Operation kann man nur ein Boolean-Flag (true: die
        ''' Property ist geändert) übergeben.
        ''' </summary>
        ''' <remarks>
        ''' Ändern von WPF-Default-Verhalten:
        ''' Flag nicht setzen, wenn dies im Dialogmodus erfolgt bzw. wenn ein Dialog ge-resetted wurde.
        ''' Lebt eine Property im Dialog, ist für Read-Operation aus 'IsInitialized' zu entnehmen
        ''' und für Write-Operation sind properties wie 'IsDialogInCachingMode' & 'IsDialogRefresh' zu berücksichtigen.
        ''' </remarks>
        Public Overrides Property IsDirty As Boolean
            Get
                Return MyBase.IsDirty
            End Get
            Set
                ' Setting True is ignored while the parent part is in caching mode. Setting False
                ' always goes through, so a reset can clear dirtiness at any time.
                If Not (Value AndAlso IsDialogInCachingMode) Then
                    MyBase.IsDirty = Value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Set only for the duration of LoadNewData.
        ''' </summary>
        Public Property IsLoadNewData As Boolean
            Get
                Return _IsLoadNewData
            End Get
            Set
                _IsLoadNewData = Value
            End Set
        End Property

        ''' <summary>
        ''' When True, Validate skips the metadata's ValidateInput check. The length, expression and
        ''' asynchronous-message checks still run.
        ''' </summary>
        Public Property IsEmptyDataClassValidate As Boolean
            Get
                Return _IsEmptyDataClassValidate
            End Get
            Set
                _IsEmptyDataClassValidate = Value
            End Set
        End Property


#End Region

#Region " Macros "

        ''' <summary>
        ''' These five properties map the metadata macro lists to the events that use them:
        ''' AfterSet, AfterChange, AfterChangeValidation, BeforeSearch and AfterSearch.
        ''' </summary>
        Private ReadOnly Property AfterValueSetToDialogMacros As Macros
            Get
                Return _metadataField.AfterSet
            End Get
        End Property

        Private ReadOnly Property AfterDataChangedMacros As Macros
            Get
                Return _metadataField.AfterChange
            End Get
        End Property

        Private ReadOnly Property DataValidationMacros As Macros
            Get
                Return _metadataField.AfterChangeValidation
            End Get
        End Property

        Private ReadOnly Property BeforeSearchMacros As Macros
            Get
                Return _metadataField.BeforeSearch
            End Get
        End Property

        Private ReadOnly Property AfterSearchMacros As Macros
            Get
                Return _metadataField.AfterSearch
            End Get
        End Property

#End Region

#Region " Eigenschaften aus Metadaten (siehe auch Assemblies.Syscore.Common - DataInfo (Shared.DataInfo)) "

        Public Overridable Property Name As String
            Get
                Return _metadataField.Name
            End Get
            Set
                ' The name comes from the metadata and cannot be changed here. Every assignment
                ' throws, with the field name in the user-facing message.
                Throw New UserFriendlyClientException(ReadOnlyExceptionMessage(), "Schreibgeschützte Eigenschaft: Name", "Schreibgeschützte Eigenschaft: Name", Nothing)
            End Set
        End Property

        ''' <summary>
        ''' Not overridable, so it always returns the metadata name even where a derived class
        ''' overrides Name.
        ''' </summary>
        Public ReadOnly Property NameOriginal As String
            Get
                Return _metadataField.Name
            End Get
        End Property

        ''' <summary>
        ''' Liefert, ob die Eingabe in dieses Feld erforderlich ist.
        ''' </summary>
        Public ReadOnly Property IsMandatory As Boolean
            Get
                Return _metadataField.IsMandatory
            End Get
        End Property

        ''' <summary>
        ''' Liefert die max. Länge des Datenfelds.
        ''' </summary>
        Public ReadOnly Property MaxLength As Integer
            Get
                Return _metadataField.MaxLength
            End Get
        End Property

        ''' <summary>
        ''' Is this a multi value field?
        ''' </summary>
        Public ReadOnly Property IsMultiValueField As Boolean
            Get
                ' Needs both a DataReference and its multiselect flag. When True, ValueInvariant
                ' reports ValueList instead of Value.
                Return _metadataField.DataReference IsNot Nothing AndAlso _metadataField.DataReference.IsMultiselectAllowed
            End Get
        End Property

        ''' <summary>
        ''' For use with multi value fields
        ''' </summary>
        Public Overridable Property ValueList As List(Of String)
            Get
                Return _ValueList
            End Get
            Set
                _ValueList = Value
            End Set
        End Property

        ''' <summary>
        ''' Liefert den ursprünglich definierten Titel des Datenfelds in der Definitionssprache.
        ''' Bei der Validierung wird er z.B. in der Fehlermeldung und im Pflichtfeldassistent angezeigt.
        ''' Andere 'Titel' gibt es:
        ''' - Label: Titelzeile im Datenmaskenfeld
        ''' - ToolTip: Tooltipp-Text
        ''' - (siehe auch GetDataFieldInfo im Tool MacroToRibbonDesigner
        ''' </summary>
        Public Overridable ReadOnly Property Title As String
            Get
                Return _metadataField.Title
            End Get
        End Property

        ''' <summary>
        ''' Provides the Title value that must be displayed in the UI.
        ''' </summary>
        Public Property TitleConfigured As String
            Get
                ' Nothing means no title was configured, so the metadata title is shown.
                If _titleConfigured Is Nothing Then Return Title
                Return _titleConfigured
            End Get
            Set
                ' The value is stored first and normalised afterwards. Whitespace-only text, or
                ' text equal to Title, is turned back into Nothing. For example, setting "  " or
                ' the metadata title makes the getter return Title again.
                SetValue(_titleConfigured, Value)
                If _titleConfigured IsNot Nothing Then
                    If _titleConfigured.Trim().Length = 0 OrElse _titleConfigured = Title Then
                        _titleConfigured = Nothing
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Liefert den Datentyp des Datenfelds.
        ''' </summary>
        Public ReadOnly Property DataType As DataTypeDataRecord
            Get
                Return _metadataField.DataType
            End Get
        End Property

        ''' <summary>
        ''' Only for DataRecord Part. Datatype may be changed due i.g. unit handling
        ''' </summary>
        ''' <param name="dataTypeIn"></param>
        Public Sub UpdateTempMetaData_DataType(dataTypeIn As DataTypeDataRecord)
            ' Writes into the metadata object itself, so DataType, Validate and every Value
            ' conversion use the new type from the next call on.
            _metadataField.DataType = dataTypeIn
        End Sub

        ''' <summary>
        ''' Er wird bei der Validierung der Datenfelder auf ihren Pflichtfeld-Status überprüft.
        ''' </summary>
        Public ReadOnly Property Usage As FieldUsage
            Get
                Return _metadataField.Usage
            End Get
        End Property

        Public Overridable ReadOnly Property Label As String
            Get
                ' Derived classes can override Label to show something other than the configured
                ' title.
                Return TitleConfigured
            End Get
        End Property

        ''' <summary>
        ''' Anzahl der Nachkommastellen
        ''' </summary>
        Public ReadOnly Property DecimalPlacesDefinedByField As String
            Get
                Return _metadataField.DecimalPlacesDefinedByField
            End Get
        End Property

        Public Overridable Property DecimalPlaces As Short
            Get
                Return _decimalPlaces
            End Get
            Set
                ' "Mask" is raised as well, so a view whose input mask depends on the decimal
                ' places rebuilds it.
                SetValue(_decimalPlaces, Value)
                OnPropertyChanged("Mask")
            End Set
        End Property

        ''' <summary>
        ''' Puts the setter into Start so the text goes straight into _value, with no notification
        ''' and no ValueObject announcement. Finally returns the state to None even if the setter
        ''' throws.
        ''' </summary>
        Public Sub ValueUnattendedStart(valueIn As String) 'IDataField.ValueUnattendedStart
            Try
                _multiBindingState = UnattendedState.Start
                Value = valueIn
            Finally
                _multiBindingState = UnattendedState.None
            End Try
        End Sub

        ''' <summary>
        ''' Assigning Value to itself in Finish state gets past the no-change check. The text stored
        ''' by ValueUnattendedStart is then announced as if it had just changed.
        ''' </summary>
        Public Sub ValueUnattendedFinish() 'IDataField.ValueUnattendedFinish
            Try
                _multiBindingState = UnattendedState.Finish
                Value = Value
            Finally
                _multiBindingState = UnattendedState.None
            End Try
        End Sub


#End Region


#Region " Daten "

        ''' <summary>
        ''' Alter Wert im Falle einer Änderung
        ''' </summary>
        Public Property OldValue As String
            Get
                Return _oldValue
            End Get
            Set
                _oldValue = Value
            End Set
        End Property

        ''' <summary>
        ''' One-shot flag. The next non-empty assignment to Value is processed even when unchanged,
        ''' and the flag is then cleared.
        ''' </summary>
        Friend Property IsDataClassCreateKeyInput As Boolean
            Get
                Return _IsDataClassCreateKeyInput
            End Get
            Set
                _IsDataClassCreateKeyInput = Value
            End Set
        End Property

        ''' <summary>
        ''' Gibt den Inhalt des Datenfelds als String zurück.
        ''' </summary>
        Public Overridable Property Value As String
            Get
                Return _value
            End Get
            Set
                Try
                    ' Nothing is never stored, and an incoming Nothing is treated as an empty
                    ' string, so all later comparisons work on real strings.
                    If _value Is Nothing Then _value = String.Empty
                    If Value Is Nothing Then Value = String.Empty
                    ' Single-character values are interned, so repeated one-letter values share
                    ' one string instance.
                    If Value.Length = 1 Then Value = String.Intern(Value)
                    Dim currentName As String = Me.Name

                    ' Unchanged text is ignored only in None state, and only when no key input is
                    ' pending or the text is empty. For example, "A" set to "A" is ignored
                    ' normally, but is processed when IsDataClassCreateKeyInput is True.
                    If (_value = Value AndAlso _multiBindingState = UnattendedState.None AndAlso
                    (Not IsDataClassCreateKeyInput OrElse Value = String.Empty)) Then 'IDataField.ValueUnattendedNoChange
                        'Keine Änderungen
                    Else
                        ' Pending key input is turned into a Finish assignment, so the value is
                        ' announced even when unchanged, and the flag is cleared so this happens
                        ' only once.
                        If IsDataClassCreateKeyInput Then
                            _multiBindingState = UnattendedState.Finish
                            IsDataClassCreateKeyInput = False
                        End If
                        _oldValue = _value

                        'Immer wenn ein Wert gesetzt wird, kann der Wert der anderen status aufzuheben.
                        If Not String.IsNullOrEmpty(_errorMessageAsync) Then
                            ' Any accepted assignment drops the asynchronous error and info
                            ' messages. Their change notifications then clear the matching errors
                            ' and warnings through OnPropertyChangedDataField.
                            ClearErrorMessageAsync()
                        End If
                        If Not String.IsNullOrEmpty(_infoMessageAsync) Then
                            ClearInfoMessageAsync()
                        End If

                        ' None stores and notifies normally. Start writes the field directly.
                        ' Finish notifies without an equality check. In each case ValueObject is
                        ' announced together with Value, except in Start.
                        Select Case _multiBindingState
                            Case UnattendedState.None
                                SetValue(_value, Value)
                                OnPropertyChanged(NameOf(ValueObject))
                            Case UnattendedState.Start
                                _multiBindingState = UnattendedState.None
                                _value = Value
                            Case UnattendedState.Finish
                                _multiBindingState = UnattendedState.None
                                SetValueNoEqualCheck(_value, Value)
                                OnPropertyChanged(NameOf(ValueObject))
                        End Select
                        ' A changed value returns here. Its follow-up work (dirty marking, change
                        ' events, macros) runs in OnPropertyChangedDataField through the Value
                        ' notification.
                        Return
                    End If

                    ' Reached only when the assignment was treated as unchanged. During a load
                    ' without errors, the after-set macros still run, so re-loading the same value
                    ' still triggers them.
                    If IsDialogRefresh AndAlso Not HasErrors Then
                        ExecuteMacrosAfterValueSetToDialog()
                    End If

                Catch ex As Exception
                    ' Errors while setting the value are logged and swallowed, so a binding that
                    ' writes Value never sees an exception.
                    TraceLog.Logger.LogError(ex)
                End Try
            End Set
        End Property

        Friend Property MultiBindingState As UnattendedState
            Get
                Return _multiBindingState
            End Get
            Set
                _multiBindingState = Value
            End Set
        End Property

        Public Property ValueSet As DataContainerSet
            Get
                Return _valueSet
            End Get
            Set
                SetValue(_valueSet, Value)
            End Set
        End Property

        ''' <summary>
        ''' Gibt den Inhalt des Datenfelds konvertiert vom String als Object zurück.
        ''' </summary>
        Public Overridable Property ValueObject As Object
            Get
                ' Derived from the text on every read. The setter turns the object back into text,
                ' so both go through the same Value setter and its rules.
                Return ValueToObject(Value)
            End Get
            Set(newValue As Object)
                Value = ValueFromObject(newValue)
            End Set
        End Property

        '' '' werden standardmäßig alle Properties bei SData die Culture Invariant
        '' '' Eigenschaft der .Net Data Binding benötigen, um Values direkt zu füllen.
        ''' <summary>
        ''' Gibt den Inhalt des Datenfelds konvertiert vom Variant of Type String
        ''' als String zurück. TD 9506 Wert wird als Culture Invariant String behandelt.
        ''' </summary>
        Public Property ValueInvariant As String
            Get
                ' For a multi-value field with entries, the entries are joined with ";", for
                ' example {"A","B"} gives "A;B". With no list, or an empty one, the single value
                ' is converted to invariant form.
                If IsMultiValueField Then
                    If ValueList Is Nothing OrElse ValueList.Count = 0 Then Return ValueToInvariant(Value)
                    Return String.Join(";", ValueList)
                Else
                    Return ValueToInvariant(Value)
                End If
            End Get
            Set(newValue As String)
                ' Incoming invariant-culture text is converted to the form Value stores. ResetData
                ' relies on this for DefaultValue.
                Value = ValueFromInvariant(newValue)
            End Set
        End Property

        ''' <summary>
        ''' Gibt den Default-Inhalt des Datenfelds als String zurück.
        ''' </summary>
        Public Overridable Property DefaultValue As String
            Get
                Return _metadataField.DefaultValue
            End Get
            Set
                ' The default comes from the metadata. Every assignment throws.
                Throw New UserFriendlyClientException(ReadOnlyExceptionMessage(), "Schreibgeschützte Eigenschaft: DefaultValue", "Schreibgeschützte Eigenschaft: DefaultValue", Nothing)
            End Set
        End Property


#End Region


#Region " Darstellung "


        Public Overridable Property Visibility As Visibility
            Get
                Return _visibility
            End Get
            Set

                '20.07.2012 TDAKT 5250 OL: Re-Opening: Die Slide - Control kommt als eine Leiste zurück
                ' Allow hide, if invisible in metadata.
                If _metadataField.Visibility = Renlarex.Shared.RealTimeData.Common.Enumerations.Visibility.Invisible Then
                    ' A field marked Invisible in the metadata is always Collapsed, whatever value
                    ' is assigned, so neither SetDefaults nor representation information can show
                    ' it.
                    SetValue(_visibility, Visibility.Collapsed)
                Else
                    SetValue(_visibility, Value)
                End If

            End Set
        End Property

        Public ReadOnly Property LineHeight As Double
            Get
                ' Height grows linearly with the configured line count. For example, 3 lines give
                ' three times Constants.LineHeightInPixel.
                Return _metadataField.NumberOfLines * Constants.LineHeightInPixel
            End Get
        End Property

        Public Property FunctionButtonVisibility As Visibility
            Get
                Return _functionButtonVisibility
            End Get
            Set
                ' Without a function name in the metadata, assignments are ignored and the button
                ' stays at its initial Collapsed state.
                If Not String.IsNullOrEmpty(_metadataField.FunctionName) Then
                    SetValue(_functionButtonVisibility, Value)
                End If
            End Set
        End Property

        Public ReadOnly Property FunctionButtonImageSource As ImageSource
            Get
                ' The image is looked up under PathShared\Bitmaps\UI with a .png extension. A name
                ' " Search " becomes "...\Bitmaps\UI\Search.png" after trimming. Without a name,
                ' Nothing is returned and the cache is not asked.
                Dim bitmapPath = ""
                If Not String.IsNullOrEmpty(_metadataField.FunctionImageName) Then
                    bitmapPath = Path.Combine(ApplicationContextProvider.PathShared, "Bitmaps\UI")
                    bitmapPath = Path.Combine(bitmapPath, _metadataField.FunctionImageName.Trim() & ".png")
                End If

                If String.IsNullOrEmpty(bitmapPath) Then Return Nothing

                Return ImageCache.GetImage(bitmapPath)
            End Get
        End Property
        '==========================================================================================================================================
        'added for event handling on clicking the function button
        '==========================================================================================================================================
        Public Property FunctionButtonCommand As DelegateCommand
            Get
                Return _functionButtonCommand
            End Get
            Set
                SetValue(_functionButtonCommand, Value)
            End Set
        End Property

        ''' <summary>
        ''' The command parameter's text names the property to report. Pending view input is
        ''' committed first through UpdateSourceValue, so the owner handling the click sees the
        ''' current value.
        ''' </summary>
        Private Sub OnExecuteFunctionButtonCommand(parameters As Object)
            Dim propertyName As String = parameters.ToString()
            If Not String.IsNullOrEmpty(propertyName) Then
                UpdateSourceValue()
                Dim propertyChangedArg = New PropertyChangedEventArgs(propertyName)
                RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.FieldFunctionButtonClick) With {.PropertyChangedArgs = propertyChangedArg})
            End If
        End Sub
        Public ReadOnly Property FunctionButtonFunctionName As String
            Get
                Return _metadataField.FunctionName
            End Get
        End Property
        Public ReadOnly Property FunctionButtonTooltipp As String
            Get
                ' An empty tooltip is returned as Nothing, so the view shows no empty tooltip.
                If (String.IsNullOrEmpty(_metadataField.FunctionTooltipp)) Then
                    Return Nothing
                End If
                Return _metadataField.FunctionTooltipp
            End Get
        End Property
        '==========================================================================================================================================
        'end of change
        '==========================================================================================================================================
        Public ReadOnly Property IsForbidden As Boolean
            Get
                ' Mirrors the metadata Invisible setting, which also pins Visibility to Collapsed
                ' and excludes the field from representation-information updates.
                Return _metadataField.Visibility = Renlarex.Shared.RealTimeData.Common.Enumerations.Visibility.Invisible
            End Get
        End Property

        Public Overridable Property IsEnabled As Boolean
            Get
                Return _isEnabled
            End Get
            Set
                SetValue(_isEnabled, Value)
            End Set
        End Property

        Public Property IsReadOnly As Boolean
            Get
                Return _isReadOnly
            End Get
            Set
                ' Metadata read-only always wins: the field stays read-only whatever is assigned.
                If _metadataField.IsReadOnly Then
                    SetValue(_isReadOnly, True)
                Else
                    SetValue(_isReadOnly, Value)
                End If
                ' "Mask" is raised even when the read-only state did not change.
                OnPropertyChanged("Mask")
            End Set
        End Property

        Public Overridable Property IsTabStop As Boolean
            Get
                Return _isTabStop
            End Get
            Set
                SetValue(_isTabStop, Value)
            End Set
        End Property

        ''' <summary>
        ''' Name des Unit-Datenfelds, falls ein Unit-Datenfeld diesem Datenfeld in der Datenmaske zugeordnet ist.
        ''' </summary>
        Public ReadOnly Property UnitField As String
            Get
                Return _metadataField.UnitField
            End Get
        End Property

        ''' <summary>
        ''' Reference auf ein Selection Field, welches das IsDataReference Flag setzt.
        ''' </summary>
        Public ReadOnly Property IsDataReference As Boolean
            Get
                Return _metadataField IsNot Nothing AndAlso _metadataField.DataReference IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Current Datafield contains a place holder or info type
        ''' </summary>
        Public ReadOnly Property IsIndexedInfo As Boolean
            Get
                ' True for placeholder, indexed-info and string-list data types, and False when
                ' there is no metadata.
                Return _
                _metadataField IsNot Nothing _
                AndAlso (_metadataField.DataType = DataTypeDataRecord.PlaceHolder _
                         Or _metadataField.DataType = DataTypeDataRecord.IndexedInfoType _
                         Or _metadataField.DataType = DataTypeDataRecord.StringList)

            End Get
        End Property


        ''' <summary>
        ''' Liefert den Vollen Name des Service, cleint/shared ladet Assembly in eigenem appdomain.
        ''' </summary>
        Public ReadOnly Property DataReferenceFullName As String
            Get
                Dim name As String = String.Empty
                ' Returns an empty string, not Nothing, when the field has no data reference.
                If _metadataField.DataReference IsNot Nothing Then
                    name = _metadataField.DataReferenceFullName
                End If
                Return name
            End Get
        End Property

        ''' <summary>
        ''' Liefert den Name der Service Assembly.
        ''' </summary>
        Public ReadOnly Property DataReferenceServiceAssemblyName As String
            Get
                Return _metadataField.DataReferenceServiceAssemblyName
            End Get
        End Property

        ''' <summary>
        ''' Liefert Parameter des Service Assembly.
        ''' </summary>
        Public ReadOnly Property DataReferenceServiceParameters As String
            Get
                Return _metadataField.DataReferenceServiceParameters
            End Get
        End Property

        ''' <summary>
        ''' Liefert Klassenname der Service Assembly
        ''' </summary>
        Public ReadOnly Property DataReferenceServiceClassName As String
            Get
                Return _metadataField.DataReferenceServiceClassName
            End Get
        End Property

        ''' <summary>
        ''' Liefert, ob die Eingabe in dieses Feld erforderlich ist. TD 13112
        ''' </summary>
        Public ReadOnly Property DataReferenceIsSelectionMandatory As Boolean
            Get
                ' Each step checks for Nothing first, so a field without metadata or without a
                ' data reference simply reports False.
                Return _metadataField IsNot Nothing AndAlso _metadataField.DataReference IsNot Nothing AndAlso _metadataField.DataReference.IsSelectionMandatory
            End Get
        End Property

        ''' <summary>
        ''' Liefert Parameter der Service Assembly.
        ''' </summary>
        Public ReadOnly Property DataReferenceFilter As String
            Get
                Return _metadataField.DataReferenceFilter
            End Get
        End Property


        ''' <summary>
        ''' Liefert die angebundenen InfoFields.
        ''' </summary>
        Public ReadOnly Property DataReferenceInfoFields As InfoFields
            Get
                ' An empty InfoFields is created on first access and stored in the metadata, so
                ' callers never get Nothing.
                If _metadataField.DataReferenceInfoFields Is Nothing Then
                    _metadataField.DataReferenceInfoFields = New InfoFields
                End If
                Return _metadataField.DataReferenceInfoFields
            End Get
        End Property


#End Region

#Region " Status "

        ''' <summary>
        ''' Liefert die Info, ob dieses FeldObjekt in der Definition bereits an Position gesetzt ist.
        ''' </summary>
        Public ReadOnly Property IsPlaced As Boolean
            Get
                ' Only positions greater than zero count as placed, so 0 or a negative position
                ' means unplaced.
                Return _metadataField.Position > 0
            End Get
        End Property

        ''' <summary>
        ''' Liefert die Info, ob in dieses Feld etwas eingetragen wurden ist, auch wenn Änderungen noch
        ''' nicht zum Model übertragen wurden (z.B. unitcontrol)
        ''' </summary>
        Public Overridable ReadOnly Property HasNewRow As Boolean
            Get
                ' Derived fields that keep input outside the model override this. The base never
                ' has a pending row.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Liefert die Info, ob das "Datenfeld" in verschiedenen Widgets (Label, Daten, Infofield) als erstes das Focus bekommen hat
        ''' </summary>
        Public Property HasFirstFocus As Boolean
            Get
                Return _hasFirstFocus
            End Get
            Set
                SetValue(_hasFirstFocus, Value)
            End Set
        End Property

        ''' <summary>
        ''' Gibt die Info, ob das Datenfeld bei der Aktivierung der Maskensprache bereits mindestens einmal das Focus hatte oder nicht.
        ''' </summary>
        Public Property DoneFirstFocus As Boolean
            Get
                Return _doneFirstFocus
            End Get
            Set
                SetValue(_doneFirstFocus, Value)
            End Set
        End Property

        ''' <summary>
        ''' Versucht, den Keyboardfokus auf das Datenfeld umzusetzen.
        ''' </summary>
        ''' <returns></returns>
        Public Function SetFocus() As Boolean

            ' The view can refuse the request by setting Cancel, which returns False here.
            Dim e = New DataFieldToViewEventArgs(DataFieldToViewEnum.SetKeyboardFocus)
            RaiseEvent DataFieldToViewEvent(Me, e)
            Return Not e.Cancel

        End Function

        ''' <summary>
        ''' Versucht, alle Fehlereingaben der Viewelemente zur registrierung im Model vorzubereiten
        ''' </summary>
        Public Sub UpdateSourceValue() 'Because of Grid cell editor. For registering commited input errors with view
            ' Asks the view to push its pending input into the source, so input errors the view
            ' holds get registered before the model is read.
            Dim e = New DataFieldToViewEventArgs(DataFieldToViewEnum.UpdateSourceValue)
            RaiseEvent DataFieldToViewEvent(Me, e)
        End Sub

        ''' <summary>
        ''' Liefert den aktuellen (auch noch nicht committed value) aus dem View.
        ''' </summary>
        Public ReadOnly Property UncommittedValue As String
            Get

                ' If no view handler marks the request as handled, a warning is logged and the
                ' committed Value is returned instead.
                Dim args = New DataFieldToViewEventArgs(DataFieldToViewEnum.UncommittedValue)
                RaiseEvent DataFieldToViewEvent(Me, args)

                If Not args.Handled Then
                    TraceLog.Logger.WithFuncCtx().LogWarning("DataFieldToViewEvent is unhandled.")
                    Return Value
                End If

                Return args.Value
            End Get
        End Property

        Public Sub SetErrorMessageAsync(message As String, details As String)
            ' Details are stored before the message, so handlers reacting to the ErrorMessageAsync
            ' change already see the matching details.
            _errorDetails = details
            SetValue(_errorMessageAsync, message)
        End Sub

        Public Sub ClearErrorMessageAsync()
            ' Clearing goes through SetValue as well, so the ErrorMessageAsync change handler
            ' clears the errors and revalidates.
            _errorDetails = Nothing
            SetValue(_errorMessageAsync, Nothing)
        End Sub

        Public ReadOnly Property ErrorMessageAsync As String
            Get
                Return _errorMessageAsync
            End Get
        End Property

        Public ReadOnly Property ErrorDetails As String
            Get
                Return _errorDetails
            End Get
        End Property

        Public Sub SetInfoMessageAsync(message As String, details As String)
            _infoDetails = details
            SetValue(_infoMessageAsync, message)
        End Sub

        Public Sub ClearInfoMessageAsync()
            _infoDetails = Nothing
            SetValue(_infoMessageAsync, Nothing)
        End Sub

        Public ReadOnly Property InfoMessageAsync As String
            Get
                Return _infoMessageAsync
            End Get
        End Property

        Public ReadOnly Property InfoDetails As String
            Get
                Return _infoDetails
            End Get
        End Property

        Public ReadOnly Property AllowUserStoreValue As Boolean
            Get
                ' Only selection fields can allow storing user values. Any other metadata type
                ' gives False.
                Return TypeOf _metadataField Is SelectionPartField AndAlso DirectCast(_metadataField, SelectionPartField).AllowUserStoreValue
            End Get
        End Property

        Public ReadOnly Property AllowNullInput As Boolean
            Get
                ' The inverse of IsMandatory: optional fields accept empty input.
                Return Not _metadataField.IsMandatory
            End Get
        End Property


        Public ReadOnly Property DoAutoRefresh As Boolean
            Get
                ' Only selection fields can auto-refresh. Other metadata gives False.
                Dim selectionPartField = TryCast(_metadataField, SelectionPartField)
                Return selectionPartField IsNot Nothing AndAlso selectionPartField.DoAutoRefresh
            End Get
        End Property

        Public Property MacroCallback As MacroHandler.MacroCallback
            Get
                Return _macroCallback
            End Get
            Set
                _macroCallback = Value
            End Set
        End Property

        Public Property IsAutocompletePossible As Boolean
            Get
                Return _isAutocompletePossible
            End Get
            Set
                SetValue(_isAutocompletePossible, Value)
            End Set
        End Property

        Public Overridable ReadOnly Property IsDataTemporary As Boolean
            Get
                Return _isDataTemporary
            End Get
        End Property

        Public Property GetFunctionButtonTitle As Func(Of String, String)
            Get
                Return _funcGetFuncTitle
            End Get
            Set
                _funcGetFuncTitle = Value
            End Set
        End Property

        Public Property TextBoxAlignment As HorizontalAlignment
            Get
                Return _textBoxAlignment
            End Get
            Set
                _textBoxAlignment = Value
            End Set
        End Property

        Public Property MinWidth As Double
            Get
                Return _minWidth
            End Get
            Set
                _minWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Holds whatever AddAsyncPostInitializeTaskIfRequired last stored. It is Nothing until
        ''' then.
        ''' </summary>
        Public ReadOnly Property AsyncPostInitializeTask As Task Implements IAsyncInitializedViewModel.AsyncPostInitializeTask
            Get
                Return _asyncPostInitializeTask
            End Get
        End Property

        Public Property ParentViewModel As PartViewModelBase
            Get
                Return _parentViewModel
            End Get
            Set
                ' Besides being a reference, the parent decides IsDialogInCachingMode, which
                ' affects IsDialogRefresh and IsDirty.
                SetValue(_parentViewModel, Value)
            End Set
        End Property


        Public Overridable Property ValueExtension As String
            Get
                Return _valueExtension
            End Get
            Set
                If _valueExtension Is Nothing Then _valueExtension = String.Empty
                If Value Is Nothing Then Value = String.Empty

                ' The backing field is emptied before SetValue, so the new text is always compared
                ' with an empty string rather than the previous extension. A changed
                ' ValueExtension runs DataFieldInsertText through the change handler.
                _valueExtension = String.Empty

                SetValue(_valueExtension, Value)
            End Set
        End Property

#End Region

        Public Overridable Function GetValidateMessage() As String

            ' Runs the same checks as binding validation for Value and returns the first message,
            ' or "" when valid.
            Return Validate(NameOf(Value))

        End Function

        ''' <summary>
        ''' Manuelle Validierung für INotifyDataErrorInfo.
        ''' </summary>
        ''' <param name="propertyName"></param>
        Protected Overrides Function Validate(propertyName As String) As String

            Dim errorMessage As String = ""

            ' Only Value and ValueObject are checked, and nothing is checked during a load or
            ' while caching. The first failing step wins: metadata input rules, then string
            ' length, then the validation expression, then the asynchronous error message.
            If propertyName = NameOf(Value) Or propertyName = NameOf(ValueObject) Then
                If Not IsDialogRefresh Then
                    If errorMessage = "" AndAlso _metadataField IsNot Nothing Then
                        If Not IsEmptyDataClassValidate Then
                            errorMessage = _metadataField.ValidateInput(ValueInvariant, False)
                        End If
                        If errorMessage = "" AndAlso DataType = DataTypeDataRecord.String Then
                            ' The limit applies only when MaxLength is positive. For example,
                            ' MaxLength 5 and Value "abcdefg" (7 characters) gives the formatted
                            ' max-length message with 5. MaxLength 0 never limits.
                            If _metadataField.MaxLength > 0 And Not String.IsNullOrEmpty(Value) AndAlso _metadataField.MaxLength < Value.Length Then
                                errorMessage = My.Resources.ValidationErrorMaxLengthFormat(_metadataField.MaxLength)
                            End If
                        End If
                    End If
                    If errorMessage = "" Then errorMessage = ExecuteValidationExpression()
                    ' The asynchronous message is checked last, so it shows only when every
                    ' synchronous check passed.
                    If errorMessage = "" Then errorMessage = If(ErrorMessageAsync IsNot Nothing, ErrorMessageAsync, "")
                End If
            End If

            If Not String.IsNullOrEmpty(errorMessage) Then
                TraceLog.Logger.Information("Validierungsmeldung ='" & errorMessage.Trim() & "' für Datenfeld '" & Name & "'.")
            End If

            Return errorMessage

        End Function

        ''' <summary>
        ''' Kümmert sich um die Ausnahmebehandlung bei der Validierungsroutine.
        ''' </summary>
        ''' <param name="propertyName">Der Name der Eigenschaft welche validiert werden soll.</param>
        ''' <param name="errorMsg">Die Fehlermeldung aus der Validierung</param>
        ''' <remarks>
        ''' Alle Status aufgrund der Validierung sind gleichwertig. Jedes Statusmanagement ist weggefallen, weil es in
        ''' Deadlock geraten kann.
        ''' </remarks>
        Protected Overrides Sub HandleValidationResult(propertyName As String, errorMsg As String)

            ' A message is recorded only under the property that was validated. A clean result for
            ' either Value or ValueObject clears both, so an error shown on one binding disappears
            ' from the other too.
            If Not String.IsNullOrEmpty(errorMsg) Then
                'Fall 2: Fehler
                MyBase.HandleValidationResult(propertyName, errorMsg)
            ElseIf propertyName = NameOf(Value) OrElse propertyName = NameOf(ValueObject) Then
                MyBase.HandleValidationResult(NameOf(Value), Nothing)
                MyBase.HandleValidationResult(NameOf(ValueObject), Nothing)
            Else
                MyBase.HandleValidationResult(propertyName, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Validate Value auf Datenfeldensicht, falls die vom Datenfeld selbst abhängt.
        ''' Wird im Wert eine Elementart übernommen,
        ''' hängt seine Eingabevalidität von den Daten ab, die eingehen. Validierung erfolgt in dieser Funktion:
        ''' </summary>
        ''' <returns>
        ''' Der Text des Validierungsfehlers oder ein leerer String,
        ''' fall keine Fehler gefunden werden.
        ''' </returns>
        Protected Overridable Function ValidateValueLoadNewData() As String

            'Validierung nur für SelectionField

            Return ""

        End Function

        Public Function ExecuteValidationExpression() As String
            Dim validtionMessage As String = ""
            ' Without an expression the result is "". The expression is evaluated by the owner
            ' through MacroHandlerExecuteExpression, labelled with the field title and
            ' ".Validierungsausdruck".
            If _metadataField IsNot Nothing AndAlso Not String.IsNullOrEmpty(_metadataField.ValidationExpression) Then
                Try
                    Dim e = New MacroHandlerExpressionEventArgs(_metadataField.ValidationExpression, Title & ".Validierungsausdruck")
                    MacroHandlerExecuteExpression(e)
                    ' A False result yields the configured expression message. Any exception
                    ' during evaluation yields the exception's own message, so a broken expression
                    ' shows up as a validation error.
                    If Not e.ResultBool Then
                        validtionMessage = _metadataField.ValidationExpressionMessage
                    End If
                Catch ex As Exception
                    validtionMessage = ex.Message
                End Try
            End If
            Return validtionMessage
        End Function


        Private Function BuildExecuteExpressionExceptionText(message As String, characterPosition As Integer) As String

            Dim text = "Fehler in Validierungsausdruck:" & Environment.NewLine
            ' The position is appended only when greater than zero. Message "x" with position 12
            ' gives "Fehler in Validierungsausdruck:", a line break, then "x An Position: 12";
            ' with position 0, just the first line and "x".
            text = text & message & If(characterPosition > 0, " An Position: " & characterPosition.ToString(CultureInfo.InvariantCulture), "")
            Return text

        End Function

        Public Overridable Sub ExecuteMacrosAfterDataChanged()
            Dim cancel As Boolean
            ' Nothing runs during a load. The chain is validation macros, then after-change
            ' macros, then after-set macros, and each step runs only if the previous one did not
            ' set cancel.
            If Not IsDialogRefresh Then
                ExecuteMacros(DataValidationMacros, ".DataValidationMacros", cancel)
                If Not cancel Then ExecuteMacros(AfterDataChangedMacros, ".AfterDataChangedMacros", cancel)
                If Not cancel Then ExecuteMacros(AfterValueSetToDialogMacros, ".AfterValueSetToDialogMacros", cancel)
            End If
        End Sub

        Public Overridable Sub ExecuteMacrosAfterValueSetToDialog()
            Dim cancel As Boolean
            ' Runs only after initialisation, so values set during construction never trigger
            ' after-set macros.
            If IsInitialized Then ExecuteMacros(AfterValueSetToDialogMacros, ".AfterValueSetToDialogMacros", cancel)
        End Sub

        Public Sub ExecuteBeforeSearchMacro()
            ' A literal is passed for the by-reference cancel flag, so any cancel set by the
            ' before-search macros is dropped.
            ExecuteMacros(BeforeSearchMacros, ".BeforeSearch", False)
        End Sub

        ''' <summary>
        ''' The after-search macros' cancel result is passed back to the caller through the
        ''' reference parameter.
        ''' </summary>
        Public Sub ExecuteAfterSearchMacro(ByRef cancel As Boolean)
            ExecuteMacros(AfterSearchMacros, ".AfterSearch", cancel)
        End Sub

        Public Overridable Sub ExecuteOnCurrentMacro()
            'PartLevel übergeben
        End Sub

        ''' <summary>
        ''' Derived Datatypes implement their handling of macroargs
        ''' </summary>
        ''' <param name="args"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub PrepareMacroArgs(args As MacroHandlerExecuteMacroEventArgs)
        End Sub

        Public Sub MacroHandlerReplacePlaceholders(args As MacroHandlerReplacePlaceholdersEventArgs)

            ' These three methods forward macro requests to the owner through
            ' DataFieldToParentEvent. Results come back in the passed arguments.
            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.MacroHandlerReplacePlaceholders) With {.MacroHandlerReplacePlaceholdersArgs = args})

        End Sub

        Public Sub MacroHandlerExecuteExpression(args As MacroHandlerExpressionEventArgs)

            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.MacroHandlerExecuteExpression) With {.MacroHandlerExpressionArgs = args})

        End Sub

        Public Sub MacroHandlerExecuteMacro(args As MacroHandlerExecuteMacroEventArgs)

            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.MacroHandlerExecuteMacro) With {.MacroHandlerExecuteMacroArgs = args})

        End Sub

        Protected Sub ExecuteMacros(macros As Macros, titelSuffix As String, ByRef cancel As Boolean)

            ' cancel is reset first, so it is False whenever no macro ran: before initialisation,
            ' with Nothing, or with an empty list.
            cancel = False
            If IsInitialized AndAlso macros IsNot Nothing AndAlso macros.Count > 0 Then
                ' The macro title is the field name plus the suffix, for example
                ' "Kunde.AfterSearch". PrepareMacroArgs lets derived fields add their data before
                ' dispatch.
                Dim args = New MacroHandlerExecuteMacroEventArgs(macros, Name & titelSuffix)
                PrepareMacroArgs(args)
                MacroHandlerExecuteMacro(args)
                cancel = args.Cancel
            End If

        End Sub

        Private Function ReadOnlyExceptionMessage() As String
            If _metadataField IsNot Nothing Then
                ' Used by the read-only setters of Name and DefaultValue. It falls back to a
                ' generic text when there is no metadata.
                Return String.Format(CultureInfo.CurrentCulture, "Beim Zugriff auf das Feld '{0}' ist ein Fehler aufgetreten.", _metadataField.Name)
            Else
                Return "Beim Zugriff auf ein Feld ist ein Fehler aufgetreten."
            End If
        End Function

        Private Sub SetDirtyIfPossible()
            ' Fields the metadata marks as not updatable are never marked dirty by value changes.
            If _metadataField.IsUpdatable Then
                IsDirty = True
            End If
        End Sub

        ''' <summary>
        ''' Derived fields set handled to True to take over change handling. DataFieldValueChanged,
        ''' the after-change macros and dependent-field events are then skipped for that change.
        ''' </summary>
        Public Overridable Sub ExecuteDerivedPropertyChanged(ByRef handled As Boolean)
        End Sub

        ''' <summary>
        ''' True while a value change is being processed in OnPropertyChangedDataField. Other code
        ''' can read it to recognise re-entrant changes.
        ''' </summary>
        Public Property IsInPropertyChanged As Boolean
            Get
                Return _IsInPropertyChanged
            End Get
            Set
                _IsInPropertyChanged = Value
            End Set
        End Property

        Private Sub OnPropertyChangedDataField(sender As Object, e As PropertyChangedEventArgs)
            Dim isAlive As Boolean
            ' Asked before every property change. A False answer blocks the Value, IsEnabled and
            ' Visibility reactions below.
            RaiseIsCurrentAppInfoAlive(isAlive)
            Select Case e.PropertyName
                Case NameOf(Value)
                    Dim currentName = Me.Name
                    If IsInitialized Then
                        If isAlive Then
                            ' During a load, dirty marking depends on the load method, and
                            ' DataFieldValueChanged is raised only for LoadData(String). The
                            ' after-set macros run when the field has no errors.
                            If IsDialogRefresh Then
                                ' The field named "IstAbschlussEndgueltig" is never marked dirty
                                ' by value changes, during loads or edits.
                                If (_computeIsDirtyAutomatically AndAlso Name <> "IstAbschlussEndgueltig") Then
                                    SetDirtyIfPossible()
                                End If
                                If _maintainDataContainer Then
                                    RaiseEvent DataFieldValueChanged(sender, e)
                                End If
                                If Not HasErrors Then
                                    ExecuteMacrosAfterValueSetToDialog()
                                End If
                            Else
                                ' Outside a load, a value change marks the field dirty when the
                                ' metadata allows it.
                                If Name <> "IstAbschlussEndgueltig" Then
                                    SetDirtyIfPossible()
                                End If

                                Try
                                    IsInPropertyChanged = True
                                    Dim handled = False
                                    ExecuteDerivedPropertyChanged(handled)
                                    ' The change event and macros run only if no derived class
                                    ' handled the change and validation found no errors. HasErrors
                                    ' is checked again because DataFieldValueChanged handlers may
                                    ' change the state.
                                    If Not handled AndAlso Not HasErrors Then
                                        RaiseEvent DataFieldValueChanged(sender, e)
                                        If Not HasErrors Then
                                            ExecuteMacrosAfterDataChanged()
                                            RaiseExecuteAfterChangeDependentFieldNameEvent()
                                        End If
                                    End If
                                    ' Focus moves on after every change outside a load, even when
                                    ' the change was handled or had errors.
                                    RaiseEvent DataFieldToViewEvent(Me, New DataFieldToViewEventArgs(DataFieldToViewEnum.MoveKeyboardFocus))

                                Finally
                                    ' Reset in Finally, so an exception in a handler or macro does
                                    ' not leave the flag stuck at True.
                                    IsInPropertyChanged = False
                                End Try
                            End If
                        End If
                    End If
                Case NameOf(IsEnabled)
                    If IsInitialized Then
                        If isAlive Then
                            ' Changes caused by representation information are not reported back,
                            ' so state read from a container does not trigger the owner's enabled
                            ' logic again.
                            If Not _isUpdatedFromRepresentationInfo Then
                                RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.DataFieldEnabledChanged) With {.PropertyChangedArgs = e})
                            End If
                        End If
                    End If

                Case NameOf(Visibility)

                    If IsInitialized Then
                        If isAlive Then
                            ' Visibility changes are always reported once initialised and alive.
                            ' The flag tells the owner whether representation information caused
                            ' them.
                            RaiseEvent DataFieldToParentEvent(Me,
                                                              New DataFieldToParentEventArgs(DataFieldToParentEnum.DataFieldVisibilityChanged) _
                                                              With {.VisibilityChangedArgs = New VisibilityChangedEventArgs() With {
                                                                        .IsUpdatedFromRepresentationInfo = _isUpdatedFromRepresentationInfo}}
                                                              )
                        End If
                    End If
                Case NameOf(IsDirty)
                    If IsInitialized Then
                        ' Unlike the cases above, dirty changes are reported without asking
                        ' whether the application is alive.
                        If Not _isUpdatedFromRepresentationInfo Then
                            RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.DataFieldIsDirtyChanged) With {.PropertyChangedArgs = e})
                        End If
                    End If

                Case NameOf(ErrorMessageAsync)
                    ' All errors are dropped and both value properties revalidated, so a new or
                    ' cleared asynchronous message immediately appears in or disappears from the
                    ' error list.
                    ClearAllErrors()
                    ValidateWithoutPropertyChanged(NameOf(Value))
                    ValidateWithoutPropertyChanged(NameOf(ValueObject))
                Case NameOf(InfoMessageAsync)
                    ' Only warnings are cleared, and nothing is revalidated, because info messages
                    ' do not take part in Validate.
                    ClearAllWarnings()

                Case NameOf(HasErrors)
                    ' Reported unconditionally, even before initialisation, so the owner can track
                    ' the error state.
                    RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.DataFieldHasErrorsChanged) With {.PropertyChangedArgs = e})

                Case NameOf(ValueExtension)
                    DataFieldInsertText()
            End Select

        End Sub

        Private Sub RaiseExecuteAfterChangeDependentFieldNameEvent()
            ' The names are split on ";" without trimming, and one event is raised per piece. For
            ' example, "A;B" raises two events for "A" and "B", while "A; B" raises one for " B".
            If Not String.IsNullOrEmpty(_metadataField.AfterChangeDependentFieldNames) Then
                For Each fieldName In _metadataField.AfterChangeDependentFieldNames.Split(";"c)
                    RaiseEvent DataFieldToParentEvent(Me, New DataFieldToParentEventArgs(DataFieldToParentEnum.ExecuteAfterChangeDependentFieldName) With {.Fieldname = fieldName})
                Next
            End If
        End Sub

        ''' <summary>
        ''' Konvertiert ein Object in ein String, der den Datentyp dieses Datenfelds entspricht.
        ''' </summary>
        ''' <param name="objectValue"></param>
        ''' <returns></returns>
        Public Function ValueFromObject(objectValue As Object) As String
            ' A Date or DateTime equal to Date.MinValue becomes "". Because CDate of Nothing gives
            ' Date.MinValue, a cleared date picker value is stored as an empty string.
            If (DataType = DataTypeDataRecord.Date Or DataType = DataTypeDataRecord.DateTime) AndAlso CDate(objectValue) = Date.MinValue Then
                'There is a realtime behaviour issue which creates null date if user set a date to datepicker and deletes it and saves. This will resolve the issue
                Return ""
            Else
                Return Utilities.Conversion.ToString(objectValue, True, DataType)
            End If

        End Function

        ''' <summary>
        ''' Konvertiert ein String, der in der invarianten Kultur formatiert worden ist, in ein
        ''' String, der der aktuellen Kultur entspricht.
        ''' 
        ''' Aufruf: Beim Übergeben der Argumente zur Festlegung des Wertes des Datenfelds:
        ''' String-Argument = String in aktueller Kultur
        ''' Object-Argument = Object in vom Datentyp abhängigen Format
        ''' </summary>
        ''' <param name="invariantValue"></param>
        ''' <returns></returns>
        Public Function ValueFromInvariant(invariantValue As String) As String
            ' Empty or missing input gives "" without conversion.
            If String.IsNullOrEmpty(invariantValue) Then Return ""
            ' The False flag here matches the invariant-culture reading. The result is then
            ' written back with the True flag used for the stored form, and an empty date becomes
            ' "".
            Dim obj = Utilities.Conversion.Convert(invariantValue, DataType, False)
            If (DataType = DataTypeDataRecord.Date Or DataType = DataTypeDataRecord.DateTime) AndAlso CDate(obj) = Date.MinValue Then
                'There is a realtime behaviour issue which creates null date if user set a date to datepicker and deletes it and saves. This will resolve the issue
                Return ""
            Else
                Return Utilities.Conversion.ToString(obj, True, DataType)
            End If
        End Function

        Public Function ValueToObject(valueVariant As String) As Object
            ' Conversion reads the stored text with the True flag that the other stored-form
            ' conversions use.
            Dim valueObject As Object = Utilities.Conversion.Convert(valueVariant, DataType, True)

            Select Case DataType
                Case DataTypeDataRecord.DateTime, DataTypeDataRecord.Date
                    ' Dates that DateTimeHelper rejects become Nothing, so a bound date control
                    ' shows no date.
                    If Not DateTimeHelper.IsValidDate(CDate(valueObject)) Then
                        valueObject = Nothing
                    End If
                Case DataTypeDataRecord.Double, DataTypeDataRecord.Int, DataTypeDataRecord.Double64
                    ' Empty text for numeric types becomes Nothing instead of whatever Convert
                    ' returns, so a bound number control shows an empty field.
                    If String.IsNullOrEmpty(valueVariant) Then
                        valueObject = Nothing
                    End If
            End Select
            Return valueObject
        End Function

        ''' <summary>
        ''' Konvertiert ein String, der dem Datentyp dieses Datenfelds entspricht, in ein String,
        ''' der in der invarianten Kultur formatiert ist.
        ''' </summary>
        ''' <returns></returns>
        Public Function ValueToInvariant(variantValue As String) As String
            ' The False flag writes invariant-culture text, which Validate passes to the metadata
            ' input check. An empty date again becomes "".
            If String.IsNullOrEmpty(variantValue) Then Return ""
            Dim obj = Utilities.Conversion.Convert(variantValue, DataType, True)
            If (DataType = DataTypeDataRecord.Date Or DataType = DataTypeDataRecord.DateTime) AndAlso CDate(obj) = Date.MinValue Then
                'There is a realtime behaviour issue which creates null date if user set a date to datepicker and deletes it and saves. This will resolve the issue
                Return ""
            Else
                Return Utilities.Conversion.ToString(obj, False, DataType)
            End If
        End Function


#Region " Methoden zum Reset bzw. Laden von Daten in ein Datenfeld "

        ''' <summary>
        ''' Restores the metadata defaults and drops every error, warning and asynchronous message.
        ''' The stored value is not touched.
        ''' </summary>
        Public Overridable Sub ResetStatus()
            SetDefaults()
            ClearErrorMessageAsync()
            ClearInfoMessageAsync()
            ClearErrorsAndWarnings()
        End Sub

        Private Sub SetDefaults()
            ' Each default comes from the metadata. Anything other than Visible in the metadata
            ' starts Collapsed, and dirtiness is cleared.
            IsEnabled = Not _metadataField.IsDisabled
            IsReadOnly = _metadataField.IsReadOnly
            Visibility = If(_metadataField.Visibility = Renlarex.Shared.RealTimeData.Common.Enumerations.Visibility.Visible, Visibility.Visible, Visibility.Collapsed)
            IsAutocompletePossible = True
            IsDirty = False
            DecimalPlaces = _metadataField.DecimalPlaces
        End Sub

        Public Sub ResetStatusWithoutUpdatingRepresentationInfo()
            ' The previous flag value is restored instead of False, so this call can run inside
            ' another call that already set the flag.
            Dim isUpdatedFromRepresentationInfoOld = _isUpdatedFromRepresentationInfo
            _isUpdatedFromRepresentationInfo = True
            ResetStatus()
            _isUpdatedFromRepresentationInfo = isUpdatedFromRepresentationInfoOld
        End Sub

        Public Overridable Sub ResetData()
            Try
                IsDialogRefresh = True
                ' The default is treated as invariant-culture text and converted before storing.
                ' Because IsDialogRefresh is set, validation and the after-change macros are
                ' skipped.
                ValueInvariant = DefaultValue
            Finally
                IsDialogRefresh = False
            End Try
        End Sub

        Public Overridable Sub ReLoadData(data As DataContainer, computeIsDirtyAutomatically As Boolean)
            Try
                IsDialogRefresh = True
                _computeIsDirtyAutomatically = computeIsDirtyAutomatically
                ' The container is read under the field's Name. computeIsDirtyAutomatically
                ' decides whether the loaded value marks the field dirty, and the flags go back to
                ' False even if the load throws.
                Value = ValueFromObject(data(Name))
            Finally
                _computeIsDirtyAutomatically = False
                IsDialogRefresh = False
            End Try
        End Sub

        Public Overridable Sub LoadData(data As DataContainer)
            Try
                IsDialogRefresh = True
                _computeIsDirtyAutomatically = False
                ' A plain load never marks the field dirty.
                Value = ValueFromObject(data(Name))
            Finally
                _computeIsDirtyAutomatically = False
                IsDialogRefresh = False
            End Try
        End Sub

        Public Overridable Sub LoadData(valueIn As String)
            Try
                IsDialogRefresh = True
                _computeIsDirtyAutomatically = False
                ' The string is assigned as is, without object conversion. The flag makes the
                ' change handler still raise DataFieldValueChanged during this load.
                _maintainDataContainer = True 'Hack, weil kein Container bei den Modulabhängigen Selection Field zur Verfügung steht, dadurch IsDirty unbekannt
                Value = valueIn
            Finally
                _computeIsDirtyAutomatically = False
                _maintainDataContainer = False
                IsDialogRefresh = False
            End Try
        End Sub

        Public Overridable Sub LoadNewData(data As DataContainer)

            Try
                IsDialogRefresh = True
                IsLoadNewData = True
                ' New data always marks the field dirty (when the metadata allows it), and
                ' IsLoadNewData is set only while the value is assigned.
                _computeIsDirtyAutomatically = True
                _maintainDataContainer = False

                Value = ValueFromObject(data(Name))
            Finally
                _computeIsDirtyAutomatically = False
                _maintainDataContainer = False
                IsLoadNewData = False
                IsDialogRefresh = False
            End Try
        End Sub

        Public Overridable Sub ComputeDataInfoFlags()
        End Sub

        Public Overridable Sub BuildModel(data As DataContainer, isDirtyOnly As Boolean, ByRef found As Boolean)

            found = False

            ' Temporary fields never contribute to the model, so found stays False.
            If IsDataTemporary Then Exit Sub

            ' All fields are written unless isDirtyOnly is set, in which case only dirty ones are.
            ' For example, isDirtyOnly True with IsDirty False writes nothing and leaves found
            ' False.
            If Not isDirtyOnly OrElse isDirtyOnly And IsDirty Then
                found = True
                ' The typed value is stored under the field name, and the field's read-only,
                ' disabled and hidden state is then recorded in the same container.
                data(Name) = ValueObject
                UpdateRepresentationInformation(data)
            End If

        End Sub

        Public Overridable Sub ClearErrorsAndWarnings()
            ClearAllErrors()
            ClearAllWarnings()
        End Sub

#End Region

        Protected Sub AddAsyncPostInitializeTaskIfRequired(task As Task)

            ' The interface decides whether a new task is needed. The result is stored and exposed
            ' through AsyncPostInitializeTask.
            _asyncPostInitializeTask = DirectCast(Me, IAsyncInitializedViewModel).GetNewAsyncPostInitializeTaskIfRequired(task)

        End Sub


        Public Overridable Sub ExecuteAfterChangeDependentFieldName()
        End Sub

        Protected Overridable Sub DataFieldInsertText()
        End Sub

        Public Overridable Sub BeforeResetData()

        End Sub


        ''' <summary>
        ''' [DataField]SetStateSavedDiscarded. Setzt den Errorstatus zurück, als wäre die Andwendung neu gestartet worden.
        ''' </summary>
        Public Overridable Sub OnSaveOrDiscard(isDialogStateNew As Boolean)

        End Sub


#Region " UpdateRepresentationInformation "

        ''' <summary>
        ''' Updates the RepresentationInformation of the given data with Information from this DataFieldViewModel
        ''' </summary>
        ''' <param name="data">The Data you want to update</param>
        Public Overridable Sub UpdateRepresentationInformation(data As DataContainer)

            UpdateReadOnlyRepresentationInformation(data)
            UpdateDisabledRepresentationInformation(data)
            UpdateHiddenRepresentationInformation(data)

        End Sub

        ''' <summary>
        ''' Updates the ReadOnlyFields-RepresentationInformation of the given data with Information from this DataFieldViewModel
        ''' </summary>
        ''' <param name="data">The Data you want to update</param>
        Public Sub UpdateReadOnlyRepresentationInformation(data As DataContainer)

            ' Fields that are Invisible in the metadata are left out. Removing a name only touches
            ' existing representation information, while adding one creates it when needed, so
            ' editable fields never create empty entries.
            If _metadataField.Visibility <> Enumerations.Visibility.Invisible Then
                Dim ri = data.GetRepresentationInformation()
                If Not Me.IsReadOnly Then
                    If ri IsNot Nothing Then
                        ri.ReadOnlyFields = RepresentationInformationTools.RemoveFieldNames(ri.ReadOnlyFields, Me.Name)
                    End If
                Else
                    ri = data.GetOrAddRepresentationInformation()
                    ri.ReadOnlyFields = RepresentationInformationTools.AddFieldNamesIfRequired(ri.ReadOnlyFields, Me.Name)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Updates the DisabledFields-RepresentationInformation of the given data with Information from this DataFieldViewModel
        ''' </summary>
        ''' <param name="data">The Data you want to update</param>
        Public Sub UpdateDisabledRepresentationInformation(data As DataContainer)

            ' Same rule as for read-only: the field name is removed from DisabledFields when
            ' enabled, or added (creating the information if needed) when disabled.
            If _metadataField.Visibility <> Enumerations.Visibility.Invisible Then
                Dim ri = data.GetRepresentationInformation()
                If Me.IsEnabled Then
                    If ri IsNot Nothing Then
                        ri.DisabledFields = RepresentationInformationTools.RemoveFieldNames(ri.DisabledFields, Me.Name)
                    End If
                Else
                    ri = data.GetOrAddRepresentationInformation()
                    ri.DisabledFields = RepresentationInformationTools.AddFieldNamesIfRequired(ri.DisabledFields, Me.Name)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Updates the HiddenFields-RepresentationInformation of the given data with Information from this DataFieldViewModel
        ''' </summary>
        ''' <param name="data">The Data you want to update</param>
        Public Sub UpdateHiddenRepresentationInformation(data As DataContainer)

            ' Only Visible counts as shown. Both Hidden and Collapsed put the name into
            ' HiddenFields.
            If _metadataField.Visibility <> Enumerations.Visibility.Invisible Then
                Dim ri = data.GetRepresentationInformation()
                If Me.Visibility = Windows.Visibility.Visible Then
                    If ri IsNot Nothing Then
                        ri.HiddenFields = RepresentationInformationTools.RemoveFieldNames(ri.HiddenFields, Me.Name)
                    End If
                Else
                    ri = data.GetOrAddRepresentationInformation()
                    ri.HiddenFields = RepresentationInformationTools.AddFieldNamesIfRequired(ri.HiddenFields, Me.Name)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reads the DataRepresentation and set following status if Required:
        ''' ReadOnly, Disabled, Hidden
        ''' </summary>
        ''' <param name="data">The data that Representation Information should be used.</param>
        ''' <remarks></remarks>
        Public Overridable Sub EvaluateRepresentationInformation(data As DataContainer)
            If _metadataField.Visibility <> Enumerations.Visibility.Invisible Then
                Dim isUpdatedFromRepresentationInfoOld = _isUpdatedFromRepresentationInfo
                ' The flag suppresses owner notifications for IsEnabled and IsDirty while the
                ' container's state is applied, and the previous value is restored afterwards.
                _isUpdatedFromRepresentationInfo = True

                Dim ri = data.GetRepresentationInformation()

                'TD 16974 OL: 'is Read-Only' leaks (Avoid incorrect state which is also affected by 17112)
                'TD 17112 OL: Read-Only-Flags gehen bei Eingabeverwerfen verloren (OL: Teil 1-2, DIS: 2)
                If Not _metadataField.IsReadOnly Then
                    ' The field is read-only when the whole container is read-only or lists this
                    ' field. Metadata read-only always forces True.
                    Me.IsReadOnly = data.State = DataContainerState.ReadOnly Or (ri IsNot Nothing AndAlso ri.ContainsReadOnlyFieldName(Me.Name))
                Else
                    Me.IsReadOnly = True
                End If

                ' Without representation information, enabled and visibility keep their current
                ' values. Only read-only is derived from the container state.
                If ri IsNot Nothing Then
                    If _metadataField.IsDisabled Then
                        Me.IsEnabled = False
                    Else
                        Me.IsEnabled = Not ri.ContainsDisabledFieldName(Me.Name)
                    End If
                    ' Being listed in HiddenFields gives Collapsed and not being listed gives
                    ' Visible, although the Visibility setter still collapses a metadata-invisible
                    ' field.
                    Me.Visibility = If(Not ri.ContainsHiddenFieldName(Me.Name), Windows.Visibility.Visible, Windows.Visibility.Collapsed)
                End If

                _isUpdatedFromRepresentationInfo = isUpdatedFromRepresentationInfoOld
            End If
        End Sub

#End Region

        Private ReadOnly Property DebuggerDisplay() As String
            Get
                ' Missing name or value appear as placeholders, otherwise they are quoted.
                ' ToString is appended in parentheses.
                Return String.Format(CultureInfo.CurrentCulture, "{0} = {1} ({2})",
                                     If(Name Is Nothing, "<Kein Name>", "'" & Name & "'"),
                                     If(Value Is Nothing, "<Nothing>", "'" & Value & "'"), ToString())
            End Get
        End Property

    End Class

End Namespace
