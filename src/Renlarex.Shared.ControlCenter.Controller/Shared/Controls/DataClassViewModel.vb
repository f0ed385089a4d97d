' View model for a data-class field: a key value (Field1), an optional second key segment (Field2)
' and up to two read-only matchcode displays, shown together as one editor. The constructor wires
' these sub-fields to the metadata, may add a "GenerateNewKey" function to the shared function
' set, and computes default values before the segments are created. The search button runs the
' before-search macros, resolves multi-account input to a concrete account data class if needed,
' and raises events that the view handles by opening the search or preselection dialogs. Macro
' callbacks are routed through this class while a search macro runs, using a temporary field
' reference that is set only for that time.
Imports Visibility = System.Windows.Visibility
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls
Imports Renlarex.[Shared].ControlCenter.Export
Imports Renlarex.[Shared].Presentation.Infrastructure
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].RealTimeData.Common.MacroInterpreter
Imports Renlarex.[Shared].RealTimeData.Common.Utilities
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Logging
Imports System.Threading
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].Controls.DataFieldMultiEdit
Imports System.Windows.Controls
Imports System.Windows
Imports System.ComponentModel
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.Selection
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared]
Imports System.Windows.Input
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls
	Friend Class DataClassViewModel
		Inherits DataFieldFromToViewModel

		''' <summary>
		''' Raised with the fully prepared search arguments; the handler opens the search dialog and
		''' calls AfterSearchCallback when it is done.
		''' </summary>
		Public Event ShowSearchDialog As ShowSearchDialogHandler
		''' <summary>
		''' Raised for multi-account fields whose input matched no account class, so the handler can
		''' let the user pick one; the choice comes back through the ClosedHandler.
		''' </summary>
		Public Event PreSelectSearchDialogEvent As PreSelectSearchDialogHandler
		''' <summary>
		''' Handlers set handled to True; if none does, the click is logged as an error.
		''' </summary>
		Public Event MenuItemClicked(menuItem As MenuItem, ByRef handled As Boolean)
		''' <summary>
		''' Lets a handler supply the button to anchor the context menu when the command was invoked
		''' without a parameter.
		''' </summary>
		Public Event GetButtonContextMenuControl(ByRef button As ButtonInfo)


#Region "Internal Fields and Properties"

		''' <summary>
		''' Ordered candidate account data classes for multi-account input; the order sets which
		''' input mask is tried first and the indexes the preselection dialog returns.
		''' </summary>
		Public MultiAccountNamesKontoFuehrend As String() = {"clsDebitorensuche.Sage.System",
			"clsKreditorensuche.Sage.System", "clsSachkontoNichtGesperrt.Sage.System",
			"clsKostenstelle.Sage.System", "clsKostentraeger.Sage.System",
			"clsAnlagen.Sage.System"}

		''' <summary>
		''' Reduced candidate list used when the multi-account helper reports that the filter values
		''' do not select the first list.
		''' </summary>
		Public MultiAccountNamesKontoNichtFuehrend As String() = {"clsSachkontoRestGesperrt.Sage.System",
			"clsAnlagen.Sage.System"}

		''' <summary>
		''' The candidate list chosen by the last multi-account analysis; the preselection dialog's
		''' returned index is resolved against it, so it must stay unchanged until that dialog
		''' closes.
		''' </summary>
		Private _multiAccountNames As String()
		Private _lookup As DataClassLookup
		Private _partControl As IPartControl
		Private _dataEditPart As DataEditPart
		Private _metadata As DataPartField
		Private _metadata2 As DataPartField
		Private _contextButtonVisible As Boolean
		''' <summary>
		''' Segment whose macro is running right now; OnMacroCallback forwards field-level callbacks
		''' to it, so it is non-null only while a before- or after-search macro runs.
		''' </summary>
		Private _currentBeforeSearchMakroField As DataClassSegmentViewModel
		Private Property DefaultValueField1 As String
		Private Property DefaultValueField2 As String

		''' <summary>
		''' Der Wert der in dieser Serie an die Kontostruktur übergeben (gesucht) wurde.
		''' </summary>
		Public Property PreviousInputText As String

#End Region

#Region "Constructors"

		''' <summary>
		''' The usage argument is not passed on by this overload; usage is taken from the metadata
		''' field.
		''' </summary>
		Public Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usage As FieldUsage,
					   parentViewModel As PartViewModelBase)
			MyBase.New(metadataField)

			_New(partControl, metadataField, metadataField2, Nothing, parentViewModel, False)
		End Sub


		''' <summary>
		''' The only overload that lets the caller set usage and context-button visibility; it
		''' always creates its own lookup.
		''' </summary>
		Public Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usage As FieldUsage,
					   defaultValue As String, contextButtonVisible As Boolean,
					   parentViewModel As PartViewModelBase, generateAutoDefaultValue As Boolean)

			MyBase.New(metadataField, defaultValue)
			_New(partControl, metadataField, metadataField2, usage, contextButtonVisible, Nothing, parentViewModel, generateAutoDefaultValue, Nothing)
		End Sub


		Public Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, dataClassLookup As DataClassLookup,
					   parentViewModel As PartViewModelBase, generateAutoDefaultValue As Boolean)
			MyBase.New(metadataField)
			_New(partControl, metadataField, metadataField2, dataClassLookup, parentViewModel, generateAutoDefaultValue)
		End Sub

		''' <summary>
		''' Used inside a multi-edit grid, where matchcode fields are resolved from the grid's first
		''' template instead of the edit part.
		''' </summary>
		Public Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, dataClassLookup As DataClassLookup, parentViewModel As PartViewModelBase, generateAutoDefaultValue As Boolean, multidataEditPart As MultiDataEditPart)
			MyBase.New(metadataField)
			_New(partControl, metadataField, metadataField2, metadataField.Usage, True, dataClassLookup, parentViewModel, generateAutoDefaultValue, multidataEditPart)
		End Sub

#Region "Private Methods"

		Private Sub _New(partControlIn As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, dataClassLookup As DataClassLookup, parentViewModelIn As PartViewModelBase, generateAutoDefaultValue As Boolean)
			_New(partControlIn, metadataField, metadataField2, metadataField.Usage, True, dataClassLookup, parentViewModelIn, generateAutoDefaultValue, Nothing)
		End Sub

		''' <summary>
		''' The order of steps matters: default values must be computed and written to the metadata
		''' before Field1 and Field2 are built, because the segments take their initial default from
		''' metadataField.DefaultValue.
		''' </summary>
		Private Sub _New(partControlIn As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usageIn As FieldUsage, contextButtonVisible As Boolean,
						  dataClassLookup As DataClassLookup, parentViewModelIn As PartViewModelBase, generateAutoDefaultValue As Boolean, multidataEditPart As MultiDataEditPart)

			' Nothing when the part is not a data-edit part; the context button and the edit-part
			' field lookups below depend on it.
			_dataEditPart = TryCast(partControlIn.Metadata, DataEditPart) 'data edit
			_partControl = partControlIn
			ParentViewModel = parentViewModelIn
			_metadata = metadataField
			_metadata2 = metadataField2
			Usage = usageIn

			'###########################################################
			' Determine whether the context-button should be visible
			'###########################################################
			Dim fct As Boolean = False
			' A "GenerateNewKey" entry is added only for primary-key fields hosted in a data-edit
			' part whose data class has a function set.
			If usageIn = FieldUsage.PrimaryKey AndAlso Not _metadata.DataClass.FunctionSet Is Nothing AndAlso TypeOf ParentViewModel.Metadata Is DataEditPart Then
				' The function set belongs to the shared DataClass metadata, so the name check
				' keeps a second view model on the same class from adding the entry again.
				If Not _metadata.DataClass.FunctionSet Is Nothing AndAlso Not _metadata.DataClass.FunctionSet.Functions.Any(Function(item) item.Name = "GenerateNewKey") Then
					Dim function1 As New [Function] With {
						.Title = My.Resources.GenerateNewKeyFormat(Me.Title),
						.Name = "GenerateNewKey",
						.FunctionSetKeyValue = _metadata.DataClass.FunctionSet.KeyValue,
						.IsActiveInNewLines = True,
						.OrderPosition = 1S,
						.FunctionCall = New FunctionCall(),
						.FunctionCallParameter1 = _metadata.DataClass.InputMask.PresetNewEntry
					}
					' With auto-preset the function is active according to the field's own value
					' expression, for example "[Konto]" for a field named Konto; otherwise it gets
					' the fixed value "-1".
					If (_metadata.DataClass.InputMask.UseAutoPreset) Then
						function1.ActiveDefinedByField = String.Concat("[", _metadata.Name, "]")
					Else
						function1.ActiveDefinedByField = "-1"
					End If
					_metadata.DataClass.FunctionSet.Functions.Add(function1)
				End If
                'Datenfeld mit Quickanlage in Unterpart
                If (_metadata.DataClass.KeyValue.Equals("clsKundeLieferant.Sage.System", StringComparison.OrdinalIgnoreCase) AndAlso Not parentViewModelIn Is Nothing) Then
                    ' For each multi-edit grid in the parent, a template field named after this
                    ' field plus "Dummy" gets its own quick-create function; the title check
                    ' avoids adding the same one twice.
                    For Each mdf As KeyValuePair(Of String, DataFieldViewModel) In parentViewModelIn.MultiDataEditFields
                        Dim mdfv As DataFieldMultiEditViewModel = TryCast(mdf.Value, DataFieldMultiEditViewModel)
                        If (Not mdfv Is Nothing) Then
                            For Each mdefield As MultiDataEditPartField In mdfv.DefaultTemplate.Fields
                                If (mdefield.Name = _metadata.Name & "Dummy") Then
                                    Dim mytitle As String = mdefield.Title
                                    If Not _metadata.DataClass.FunctionSet.Functions.Any(Function(item) item.Title = My.Resources.GenerateNewKeyFormat(mytitle)) Then
                                        Dim function1 As New [Function] With {
                                            .Title = My.Resources.GenerateNewKeyFormat(mytitle),
                                            .Name = "GenerateNewKey",
                                            .FunctionSetKeyValue = _metadata.DataClass.FunctionSet.KeyValue,
                                            .ActiveDefinedByField = String.Concat("[", _metadata.Name, "]"),
                                            .IsActiveInNewLines = True,
                                            .OrderPosition = 1S,
                                            .FunctionCall = New FunctionCall(),
                                            .FunctionCallParameter1 = mdefield.DataClass.InputMask.PresetNewEntry
                                        }
                                        _metadata.DataClass.FunctionSet.Functions.Add(function1)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
			' The context button needs a data-edit part and at least one function; this includes a
			' "GenerateNewKey" entry added just above.
			If _dataEditPart IsNot Nothing AndAlso _metadata IsNot Nothing AndAlso _metadata.DataClass.FunctionSet IsNot Nothing AndAlso _metadata.DataClass.FunctionSet.Functions.Count > 0 Then
				fct = True
			End If

			' Both conditions must hold: the caller's visibility request and the presence of
			' functions.
			_contextButtonVisible = contextButtonVisible And fct

			'###########################################################
			' Change ActiveDefinedByField if usage is PK and
			' a function with name CreateNewKey is defined.
			'###########################################################
			If fct Then
				' Turns any existing "CreateNewKey" function into an expression on this field, so
				' it is active only while the field is both writable and enabled.
				Dim functionCreateNewKey = _metadata.DataClass.FunctionSet.Functions.TryGetItem("CreateNewKey")
				If Not functionCreateNewKey Is Nothing Then
					functionCreateNewKey.ActiveDefinedByField = "NOT IsReadonly([" & Name & "]) AND IsEnabled([" & Name & "])"
				End If
			End If

			' GetDefaultValues fills DefaultValueField1 and DefaultValueField2, which are then
			' written into the metadata so the segments created below pick them up.
			If generateAutoDefaultValue Then
				'###########################################################
				' Determine default-values for the fields
				'###########################################################
				GetDefaultValues()
				metadataField.DefaultValue = DefaultValueField1
				' The second default is written only when an extension field is configured,
				' because only then is a Field2 segment built from metadataField2.
				If (Not metadataField2 Is Nothing) AndAlso (Not String.IsNullOrEmpty(metadataField.DataClassExtField)) Then
					metadataField2.DefaultValue = DefaultValueField2
				End If
			End If

			'###########################################################
			' Field1 and Field 2
			'###########################################################
			Field1 = New DataClassSegmentViewModel(metadataField, metadataField.DefaultValue)
			' The segments ask for their parent through GetParent and ask for fresh defaults
			' before a reset; only Field1 reports save or discard, which drives the cache cleanup
			' for new primary keys.
			AddHandler Field1.GetParent, AddressOf OnGetFieldParent
			AddHandler Field1.BeforeResetDataEvent, AddressOf OnBeforeResetData
			AddHandler Field1.SaveOrDiscardEvent, AddressOf OnAfterSaveOrDiscard

			'###########################################################
			' Create datas
			' lookup: for autocomplete
			' multilookUp: get type of account (Debitor, Kreditor, IOK…)
			' macroData: for processing macro
			'###########################################################
			If dataClassLookup IsNot Nothing Then
				' A lookup passed in by the caller is used as is; otherwise this field creates its
				' own for auto-complete queries.
				_lookup = dataClassLookup
			Else
				_lookup = New DataClassLookup(_partControl, _metadata.DataClass)
			End If

			' Set only when the matchcode field is resolved from a multi-edit template; the second
			' matchcode lookup reuses the same template.
			Dim editPartFiledKey1 As MultiDataEditPartTemplate = Nothing

			'###########################################################
			' Matchcode
			'###########################################################
			If Not String.IsNullOrEmpty(metadataField.DataClassMatchcodeField) Then
				' The matchcode field is looked up in the first grid template, then in the edit
				' part's fields, and if still not found it is made up as a plain string field
				' named after the configured matchcode field.
				Dim metadataField1 As DataPartField = Nothing
				If Not multidataEditPart Is Nothing Then
					editPartFiledKey1 = multidataEditPart.Templates.TryGetItem(0)
					If Not editPartFiledKey1 Is Nothing Then
						metadataField1 = editPartFiledKey1.Fields.TryGetItem(metadataField.DataClassMatchcodeField)
					End If
				ElseIf _dataEditPart IsNot Nothing Then
					metadataField1 = _dataEditPart.Fields.TryGetItem(metadataField.DataClassMatchcodeField)
				End If

				If metadataField1 Is Nothing Then
					metadataField1 = New DataPartField With {
							.Name = metadataField.DataClassMatchcodeField,
							.Title = metadataField.DataClassMatchcodeField,
							.DataType = DataTypeDataRecord.String}
				End If

				Matchcode1 = New DataFieldViewModel(metadataField1, True)
				' Changes to the matchcode value are passed on as a change of the combined
				' Matchcode text.
				AddHandler Matchcode1.PropertyChanged, AddressOf Matchcode1_PropertyChanged
			End If

			'###########################################################
			' Field2 dataClassExtField
			'###########################################################
			If (dataClassLookup IsNot Nothing OrElse dataClassLookup Is Nothing) AndAlso (Not String.IsNullOrEmpty(metadataField.DataClassExtField)) Then
				' Field2 is built whenever an extension field is configured, and its
				' metadataField2 must then be non-null.
				If generateAutoDefaultValue Then
					metadataField2.DefaultValue = DefaultValueField2
				End If
				Field2 = New DataClassSegmentViewModel(metadataField2, metadataField2.DefaultValue)
				AddHandler Field2.GetParent, AddressOf OnGetFieldParent
				AddHandler Field2.BeforeResetDataEvent, AddressOf OnBeforeResetData
			ElseIf dataClassLookup IsNot Nothing AndAlso metadataField2 IsNot Nothing Then
				Field2 = New DataClassSegmentViewModel(metadataField2, metadataField2.DefaultValue)
				AddHandler Field2.GetParent, AddressOf OnGetFieldParent
				AddHandler Field2.BeforeResetDataEvent, AddressOf OnBeforeResetData
			End If


			'###########################################################
			' Matchcode Field2 dataClassExtMatchcodeField
			'###########################################################
			If Not String.IsNullOrEmpty(metadataField.DataClassExtMatchcodeField) Then
				' Resolved like the first matchcode: from the template only if the first matchcode
				' found one, otherwise from the edit part, otherwise a synthesized string field.
				Dim matchcodeField2 As DataPartField = Nothing
				If Not multidataEditPart Is Nothing AndAlso Not editPartFiledKey1 Is Nothing Then
					matchcodeField2 = editPartFiledKey1.Fields.TryGetItem(metadataField.DataClassExtMatchcodeField)
				ElseIf _dataEditPart IsNot Nothing Then
					matchcodeField2 = _dataEditPart.Fields.TryGetItem(metadataField.DataClassExtMatchcodeField)
				End If

				If matchcodeField2 Is Nothing Then
					matchcodeField2 = New DataPartField With {
							.Name = metadataField.DataClassExtMatchcodeField,
							.Title = metadataField.DataClassExtMatchcodeField,
							.DataType = DataTypeDataRecord.String}
				End If

				Matchcode2 = New DataFieldViewModel(matchcodeField2, True)
				AddHandler Matchcode2.PropertyChanged, AddressOf Matchcode2_PropertyChanged
			End If


			' The title is hidden by default; SetTitleVisibility switches it on.
			_showTitle = Visibility.Collapsed
			'###########################################################
			' Is this DataClass the Key Field of a Record?
			'###########################################################
			If Not IsPrimaryKey AndAlso Usage = FieldUsage.PrimaryKey Then
				IsPrimaryKey = Usage = FieldUsage.PrimaryKey
			End If

			' The commands are created last, after all the segments they use exist.
			InitCommands()
		End Sub


		''' <summary>
		''' Computes the defaults for a new primary-key entry: when the key type is not NewEntry,
		''' the input mask's new-entry preset is the starting value; other usages leave the defaults
		''' untouched.
		''' </summary>
		Private Sub GetDefaultValues()
			Dim currentValue As String = String.Empty
			Dim defaultValue As String = ""

			If Usage = FieldUsage.PrimaryKey AndAlso _metadata.DataClass.DataTypeKey <> KeyDataType.NewEntry Then
				defaultValue = _metadata.DataClass.InputMask.PresetNewEntry
			End If

			If Not String.IsNullOrEmpty(defaultValue) Then
				Dim doExecute As Boolean = False
				' With auto-preset the helper evaluates the preset and writes the defaults by
				' reference; a non-empty currentValue afterwards marks that the segments are to be
				' cleared.
				If _metadata.DataClass.InputMask.UseAutoPreset Then
					DataClassHelper.DoDataClassExecute(_partControl, _metadata.DataClass, ParentViewModel, Field1, defaultValue, Field2, "", Usage, DefaultValueField1, Matchcode, DefaultValueField2, "", currentValue)
					If Not String.IsNullOrEmpty(currentValue) Then
						doExecute = True
					End If
				Else
					doExecute = True
				End If

				' The clearing only applies to segments that already exist; during construction
				' Field1 and Field2 are still Nothing here, so the computed defaults stay.
				If doExecute Then
					If Field1 IsNot Nothing Then
						Field1.Value = String.Empty
						DefaultValueField1 = String.Empty
					End If
					If Field2 IsNot Nothing Then
						Field2.Value = String.Empty
						DefaultValueField2 = String.Empty
					End If
				End If
			End If
		End Sub

		''' <summary>
		''' Answers a segment's request for its owning view model.
		''' </summary>
		Private Sub OnGetFieldParent(ByVal sender As Object, ByRef parent As DataClassViewModel)
			parent = Me
		End Sub

		''' <summary>
		''' Before a segment resets, Field1 recomputes the defaults, so presets are evaluated again
		''' on each reset, while Field2 takes the value from the last computation.
		''' </summary>
		Private Sub OnBeforeResetData(ByVal field As DataFieldFromToViewModel)
			If field Is Field1 Then
				GetDefaultValues()
				field.DefaultValue = DefaultValueField1
			Else If field Is Field2 Then
				field.DefaultValue = DefaultValueField2
			End If

		End Sub

		''' <summary>
		''' After a new record is saved or discarded, the primary-key value is removed from the
		''' data-class cache; an empty value is ignored by DoDataDeleteFromCache.
		''' </summary>
		Private Sub OnAfterSaveOrDiscard(ByVal field As DataFieldFromToViewModel, ByVal isDialogStateNew As Boolean)
			If field.Usage = FieldUsage.PrimaryKey Then
				If isDialogStateNew Then
					DoDataDeleteFromCache(field.ValueInvariant)
				End If
			End If
		End Sub

#End Region

#End Region

		Private _currentNumber As Integer
		Public Property CurrentNumber As Integer
			Get
				Return _currentNumber
			End Get
			Set(value As Integer)
				SetValue(_currentNumber, value, "CurrentNumber")
			End Set
		End Property

		''' <summary>
		''' Fallback metadata for a stand-alone string data-class field shown as a bold editor.
		''' </summary>
		Public Shared Function CreateStandardMetadata() As DataPartField
			Return New DataPartField With {
					.KeyValue = "DataClassField1",
					.Name = "DataClassField1",
					.Title = "DataClassField1",
					.DataType = DataTypeDataRecord.String,
					.Usage = FieldUsage.BoldEditor
			}
		End Function

		Public ReadOnly Property PartControl As IPartControl
			Get
				Return _partControl
			End Get
		End Property

		Public Property Usage As FieldUsage

		Public ReadOnly Property Key2Visibility As Visibility
			Get
				' Mirrors the data class's IsKey2Visible flag.
				If Not _metadata.DataClass.IsKey2Visible Then
					Return Visibility.Collapsed
				Else
					Return Visibility.Visible
				End If
			End Get

		End Property

		Public Property InAdHocFilter() As Boolean

		Public Property InPermanentFilter() As Boolean

		Private _matchcode1 As DataFieldViewModel
		''' <summary>
		''' soll den Matchcode der während des Sucheintrags angezeigt wird, enthalten, Wert leer = OK.
		''' </summary>
		Public Property Matchcode1 As DataFieldViewModel
			Get
				Return _matchcode1
			End Get
			Set(value As DataFieldViewModel)
				SetValue(_matchcode1, value, "Matchcode1")
			End Set
		End Property

		Private _matchcode2 As DataFieldViewModel
		''' <summary>
		''' soll den Matchcode der während des Sucheintrags angezeigt wird, enthalten, Wert leer = OK.
		''' </summary>
		Public Property Matchcode2 As DataFieldViewModel
			Get
				Return _matchcode2
			End Get
			Set(value As DataFieldViewModel)
				SetValue(_matchcode2, value, "Matchcode2")
			End Set
		End Property

		Private _field1 As DataClassSegmentViewModel
		Public Property Field1 As DataClassSegmentViewModel
			Get
				Return _field1
			End Get
			Set(value As DataClassSegmentViewModel)
				SetValue(_field1, value, "Field1")
			End Set
		End Property

		Private _field2 As DataClassSegmentViewModel
		Public Property Field2 As DataClassSegmentViewModel
			Get
				Return _field2
			End Get
			Set(value As DataClassSegmentViewModel)
				SetValue(_field2, value, "Field2")
			End Set
		End Property

		''' <summary>
		''' The combined field has no single value; once initialized, any access throws, and callers
		''' must use Field1.Value or Field2.Value. Before initialization reads return Nothing and
		''' writes are ignored.
		''' </summary>
		Public Overrides Property Value As String
			Get
				If IsInitialized Then
					Throw New ArgumentException("Value nicht verwenden, stattdessen Field1.Value oder Field2.Value")
				End If
				Return Nothing
			End Get
			Set(value As String)
				If IsInitialized Then
					Throw New ArgumentException("Value nicht verwenden, stattdessen Field1.Value oder Field2.Value")
				End If
			End Set
		End Property

		Public ReadOnly Property DataClass As DataClass
			Get
				If _metadata Is Nothing Then
					Return Nothing
				End If
				Return _metadata.DataClass
			End Get
		End Property

		''' <summary>
		''' Joins the two matchcode texts with a spaced dash when both are present, for example
		''' "Meier" and "Berlin" give "Meier  –  Berlin"; if only one is set it is returned alone,
		''' and if neither is set the result is empty.
		''' </summary>
		Public ReadOnly Property Matchcode As String
			Get
				Dim matchcodeText1 As String = If(Me.Matchcode1 Is Nothing, "", Me.Matchcode1.Value)
				Dim matchcodeText2 As String = If(Me.Matchcode2 Is Nothing, "", Me.Matchcode2.Value)

				If String.IsNullOrEmpty(matchcodeText1) Then matchcodeText1 = String.Empty
				If String.IsNullOrEmpty(matchcodeText2) Then matchcodeText2 = String.Empty
				If matchcodeText1.Length > 0 And matchcodeText2.Length > 0 Then Return matchcodeText1 & "  –  " & matchcodeText2

				Return matchcodeText1 & matchcodeText2
			End Get
		End Property

		Public ReadOnly Property MatchcodeVisibility As Visibility
			Get
				' Collapsed for read-only usage or when neither matchcode field exists and is
				' visible.
				If Usage = FieldUsage.Readonly OrElse ((Matchcode1 Is Nothing OrElse Matchcode1.Visibility <> Visibility.Visible) AndAlso (Matchcode2 Is Nothing OrElse Matchcode2.Visibility <> Visibility.Visible)) Then
					Return Visibility.Collapsed
				End If
				Return Visibility.Visible
			End Get
		End Property

		Public Overrides Property IsEnabled As Boolean
			Get
				' Enabled when at least one part is enabled; False only when every existing part
				' is disabled or missing.
				If (Field1 Is Nothing OrElse Not Field1.IsEnabled) AndAlso
				   (Field2 Is Nothing OrElse Not Field2.IsEnabled) AndAlso
				   (Matchcode1 Is Nothing OrElse Not Matchcode1.IsEnabled) AndAlso
				   (Matchcode2 Is Nothing OrElse Not Matchcode2.IsEnabled) Then Return False
				Return True
			End Get
			Set(value As Boolean)
				'do nothing, is controlled by fields, just provide the Setter to enable 2-Way binging scenarios
			End Set
		End Property

		Public Overrides Property Visibility As Visibility
			Get
				' Visible when any segment or the matchcode area is visible.
				If (Field1 Is Nothing OrElse Field1.Visibility <> Visibility.Visible) AndAlso
				   (Field2 Is Nothing OrElse Field2.Visibility <> Visibility.Visible) AndAlso
				   (MatchcodeVisibility <> Visibility.Visible) Then
					Return Visibility.Collapsed
				End If
				Return Visibility.Visible
			End Get
			Set(value As Visibility)
				'do nothing, is controlled by fields, just provide the Setter to enable 2-Way binging scenarios
			End Set
		End Property

		Public ReadOnly Property SearchVisibility As Visibility
			Get
				' The search button appears only when the data class names a search part and the
				' field is not a primary key.
				If Not (String.IsNullOrEmpty(_metadata.DataClass.DataSearchPartName) Or IsPrimaryKey) Then
					Return Visibility.Visible
				End If
				Return Visibility.Collapsed
			End Get
		End Property

		Public ReadOnly Property ContextVisibility As Visibility
			Get
				If Not _contextButtonVisible Then
					Return Visibility.Collapsed
				End If
				Return Visibility.Visible
			End Get
		End Property

		Private _showTitle As Visibility
		Public Property ShowTitle As Visibility
			Get
				Return _showTitle
			End Get
			Set(value As Visibility)
				SetValue(_showTitle, value, "ShowTitle")
			End Set
		End Property

#Region "Additional parameters"

		''' <summary>
		''' These parameters will be send to the dataClassSearchUI and used for filtering this persons search data in the search view model.
		''' </summary>
		Public Property AdditionalParameters As AdHocFilterSearchParameters
			Get
				' Never returns Nothing: a missing list is created on read, and assigning Nothing
				' replaces it with an empty list.
				If _additionalParameters Is Nothing Then _additionalParameters = New AdHocFilterSearchParameters()
				Return _additionalParameters
			End Get
			Set(value As AdHocFilterSearchParameters)
				_additionalParameters = value
				If _additionalParameters Is Nothing Then _additionalParameters = New AdHocFilterSearchParameters()
			End Set
		End Property
		Private _additionalParameters As AdHocFilterSearchParameters


#End Region

#Region "IsPrimaryKey Property"

		Public Property IsPrimaryKey As Boolean

#End Region

		''' <summary>
		''' The empty value for the key type: "0" for numeric keys, otherwise an empty string.
		''' </summary>
		Public ReadOnly Property NullValue As String
			Get
				If Not DataClass Is Nothing AndAlso DataClass.DataTypeKey = KeyDataType.Numeric Then
					Return "0"
				End If
				Return ""
			End Get
		End Property
		Public ReadOnly Property IsDataClassAutoValidation As Boolean
			Get
				Return _metadata.DataClassAutoValidation
			End Get
		End Property

		Private Sub Matchcode1_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
			If e.PropertyName = "Value" Then OnPropertyChanged("Matchcode")
		End Sub

		Private Sub Matchcode2_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
			If e.PropertyName = "Value" Then OnPropertyChanged("Matchcode")
		End Sub

		''' <summary>
		''' Asks whichever supported part control hosts the field; for any other control type the
		''' implicit default False is returned.
		''' </summary>
		Friend ReadOnly Property PartIsLoading As Boolean
			Get
				Dim dataEditControl = TryCast(_partControl, DataEditPartControl)
				Dim selectionPart = TryCast(_partControl, SelectionPartControl)
				If dataEditControl IsNot Nothing Then
					Return dataEditControl.IsLoading
				ElseIf selectionPart IsNot Nothing Then
					Return selectionPart.IsLoading
				End If
			End Get
		End Property


#Region "SearchDataClassCommand"

		Public ReadOnly Property SearchDataClassCommand As ICommand

#Region "ContextDataClassCommand"

		Public ReadOnly Property ContextDataClassCommand As ICommand


#End Region

#End Region

#Region "ICommands for click on search and context button"
		''' <summary>
		''' Sets the implicit backing fields of the read-only command properties, so the commands
		''' exist only after the constructor has run.
		''' </summary>
		Private Sub InitCommands()
			_searchDataClassCommand = New DelegateCommand(AddressOf OnSearchDataClassCommand)
			_contextDataClassCommand = New DelegateCommand(AddressOf OnContextDataClassCommand)
		End Sub

		''' <summary>
		''' Raise Event to open search dialog.
		''' </summary>
		''' <param name="parameters">control raised event</param>
		Private Sub OnSearchDataClassCommand(parameters As Object)
			' The command parameter must be a UIElement; a DataClassEdit also supplies the text
			' shown in the editor.
			Dim control As UIElement = CType(parameters, UIElement)
			Dim userInputValue As String
			Dim isValid As Boolean = False
			Dim editControl As DataClassEdit = Nothing
			Dim oldValue As String = Field1.Value
			Dim userInput As String

			If TypeOf (parameters) Is DataClassEdit Then
				editControl = CType(parameters, DataClassEdit)
				userInput = editControl.DisplayText
			Else
				userInput = Field1.UncommittedValue
			End If

			userInputValue = userInput
			' Typed text equal to the committed value with no errors counts as no new input, so
			' the search opens without a value filter.
			If (userInput = oldValue) AndAlso (Not Field1.HasErrors) Then
				userInput = String.Empty
			End If

			' The mask expression is parsed before any Format call below.
			_metadata.DataClass.InputMask.ParseExpression()
			Dim userInputSave As String = userInput
			Dim currentDataClass As DataClass = _metadata.DataClass

			' Multi-account input is first matched against the candidate account classes; if none
			' of them accepts it, the user picks the account type before the search goes on.
			If currentDataClass.KeyValue.Equals("clsMultiKonto.Sage.System", StringComparison.OrdinalIgnoreCase) Then
				AnalyseMultiKontoUserInput(userInputValue, userInput, currentDataClass, isValid)
				If Not isValid Then
					ChooseAccountType(control, userInput, userInputSave)
				Else
					ContinueSearchDataClass(control, currentDataClass, userInput, userInputSave, isValid)
				End If
			Else
				' isValid reports whether the mask accepted the input; the formatted text is used
				' as the key value only when it did.
				userInput = currentDataClass.InputMask.Format(userInput, True, isValid)

				ContinueSearchDataClass(editControl, currentDataClass, userInput, userInputSave, isValid)
			End If
		End Sub

		''' <summary>
		''' Builds the search-dialog arguments after running the before-search macros of both
		''' segments, then raises ShowSearchDialog.
		''' </summary>
		Private Sub ContinueSearchDataClass(control As UIElement,
											currentDataClass As DataClass,
											userInputValue As String,
											userInputValueSave As String,
											isValid As Boolean)
			Dim editControl As DataClassEdit = TryCast(control, DataClassEdit)
			Dim userInputMatchcode As String = ""
			' Input the mask rejected is sent as matchcode search text instead of as a key; for
			' example "Meier" typed into a numeric key becomes UserInputMatchcode "Meier" with an
			' empty UserInputValue.
			If Not isValid Then
				userInputMatchcode = userInputValueSave
				userInputValue = ""
			End If

			Dim data As ShowSearchDialogEventArgs

			' Filters from earlier searches are dropped; the macros below may add new ones through
			' OnMacroCallback.
			AdditionalParameters.Clear()

			' While the macro runs, its callbacks go to OnMacroCallback, which forwards field
			' callbacks to this segment; the previous callback is restored afterwards.
			_currentBeforeSearchMakroField = Field1
			Dim cb As MacroHandler.MacroCallback = Field1.MacroCallback 'in case the field is used in headers, columns (DG) shared field, the callback is overriden with the latest usage
			Field1.MacroCallback = AddressOf OnMacroCallback
			Field1.ExecuteBeforeSearchMacro()
			Field1.MacroCallback = cb

			' When Field2 exists its macro runs second, so it becomes the SourceField whose
			' after-search macro runs later; otherwise Field1 is used.
			If Field2 IsNot Nothing Then
				_currentBeforeSearchMakroField = Field2
				Dim cb2 As MacroHandler.MacroCallback = Field2.MacroCallback
				Field2.MacroCallback = AddressOf OnMacroCallback
				Field2.ExecuteBeforeSearchMacro()
				Field2.MacroCallback = cb2
			End If

			data = New ShowSearchDialogEventArgs With
				{
				    .SourceField = _currentBeforeSearchMakroField,
					.Field1 = Field1,
					.Matchcode1 = Matchcode1,
					.UserInputValue = userInputValue,
					.Field2 = Field2,
					.Matchcode2 = Matchcode2,
					.UserInputMatchcode = userInputMatchcode,
                    .PartFullname = currentDataClass.DataSearchPartFullName,
					.AdditionalParameters = AdditionalParameters,
					.DataClassEdit = editControl,
					.IsMultiSelectAllowed = Field1.AllowMultiselect,
					.AfterSearchCallback = AddressOf OnAfterSearchCallback
}

			' Cleared so that later callbacks are not forwarded to a segment outside a macro run.
			_currentBeforeSearchMakroField = Nothing

			'allow multi select only if the datafieldEdit is used within a MultiDataEdit field 
			If editControl IsNot Nothing AndAlso data.IsMultiSelectAllowed Then
				Dim cellData As EditGridCellData = CType(editControl.DataContext, EditGridCellData)
				Dim theGrid As GridControl = CType(cellData.Column.Parent, GridControl)
				Dim multiEditViewModel As DataFieldMultiEditViewModel = CType(theGrid.DataContext, DataFieldMultiEditViewModel)
				data.MultiSelectCallback = AddressOf multiEditViewModel.OnSearchDialogMultiSelectCallback
			End If

			RaiseEvent ShowSearchDialog(Me, data)
		End Sub

		''' <summary>
		''' Runs the source segment's after-search macro with callbacks routed through this view
		''' model; the macro may set cancel to True, and the original callback is restored either
		''' way.
		''' </summary>
		Private Sub OnAfterSearchCallback(ByVal sender As ShowSearchDialogEventArgs, ByRef cancel As Boolean)
			cancel = False
			Dim cbOld As MacroHandler.MacroCallback = sender.SourceField.MacroCallback
			_currentBeforeSearchMakroField = CType(sender.SourceField, DataClassSegmentViewModel)
			sender.SourceField.MacroCallback = AddressOf OnMacroCallback
			sender.SourceField.ExecuteAfterSearchMacro(cancel)
			sender.SourceField.MacroCallback = cbOld
			_currentBeforeSearchMakroField = Nothing
		End Sub


		''' <summary>
		''' Offers the current candidate account types for selection; the preselected index is the
		''' last general-ledger entry in the list, for example 2 in the first list and 0 in the
		''' reduced one.
		''' </summary>
		Private Sub ChooseAccountType(control As UIElement, userInputValue As String, userInputValueSave As String)
			Dim count As Integer = 0
			' The title array has exactly one slot per candidate name; the titles come from the
			' edit part's data classes, so a data-edit part is required.
			Dim titles(_multiAccountNames.GetUpperBound(0)) As String

			For i As Integer = 0 To _multiAccountNames.Count - 1
				titles(i) = CType(_dataEditPart, DataPart).DataClasses.GetItemEx(_multiAccountNames(i)).Title

				If _multiAccountNames(i).Equals("clsSachkontoNichtGesperrt.Sage.System", StringComparison.Ordinal) _
				OrElse _multiAccountNames(i).Equals("clsSachkontoRestGesperrt.Sage.System", StringComparison.Ordinal) Then
					count = i
				End If
			Next

			Dim data As New PreSelectSearchDialogEventArgs With
			{
				.Index = count,
				.MultiAccountTitles = titles,
				.ClosedHandler = AddressOf OnPreSelectSearchDialogClosedHandler,
				.CurrentDataClassControl = control,
				.CurrentDataClass = DataClass,
				.UserInputValue = userInputValue,
				.UserInputValueSave = userInputValueSave
			}

			RaiseEvent PreSelectSearchDialogEvent(Me, data)
		End Sub

		''' <summary>
		''' Picks the candidate list from the filter values, then tries each candidate's input mask
		''' in order; the first mask that accepts the input replaces currentDataClass and
		''' userInputValue and sets isValid.
		''' </summary>
		Private Sub AnalyseMultiKontoUserInput(userInputToAnalyse As String, ByRef userInputValue As String, ByRef currentDataClass As DataClass, ByRef isValid As Boolean)
			Dim filterValues As String = GetDataClassFilterValues(ParentViewModel)
			Dim metadataPart As DataPart
			Dim i As Integer
			Dim result As Boolean
			' The first list is the default; the helper decides from the unquoted filter values
			' whether the reduced list applies.
			_multiAccountNames = MultiAccountNamesKontoFuehrend
			If Not String.IsNullOrEmpty(filterValues) Then
				Dim sDestCreditorFilter As String = (filterValues).FormatUnQuoted

				DataClassHelper.DoDataClassFormatMultiKonto(_partControl, _metadata.DataClass, sDestCreditorFilter, result)
				If result Then
					_multiAccountNames = MultiAccountNamesKontoFuehrend
				Else
					_multiAccountNames = MultiAccountNamesKontoNichtFuehrend
				End If

			End If
			isValid = False
			metadataPart = CType(ParentViewModel.Metadata, DataPart)

			' Empty input leaves isValid False and both by-reference outputs unchanged, which
			' leads the caller to the account-type selection.
			If String.IsNullOrEmpty(userInputToAnalyse) Then
				Return
			End If

			' If no mask accepts the input, isValid keeps the False result of the last attempt and
			' currentDataClass stays the multi-account class.
			For i = 0 To _multiAccountNames.Count - 1
				Dim dc As DataClass = metadataPart.DataClasses.GetItemEx(_multiAccountNames(i))
				dc.InputMask.ParseExpression()
				Dim userInputValueTry As String = dc.InputMask.Format(userInputToAnalyse, True, isValid)
				If isValid Then
					userInputValue = userInputValueTry
					currentDataClass = dc
					Exit For
				End If
			Next
		End Sub

		''' <summary>
		''' Index -1 means the dialog was closed without a choice; otherwise the index maps back
		''' into the same candidate list, and the search goes on with the input treated as matchcode
		''' text.
		''' </summary>
		Private Sub OnPreSelectSearchDialogClosedHandler(sender As Object, e As PreSelectSearchDialogEventArgs)
			If e.Index = -1 Then Exit Sub

			Dim metadataPart As DataPart = CType(_dataEditPart, DataPart)
			e.CurrentDataClass = metadataPart.DataClasses.GetItemEx(_multiAccountNames(e.Index))
			ContinueSearchDataClass(e.CurrentDataClassControl, e.CurrentDataClass, e.UserInputValue, e.UserInputValueSave, False)
		End Sub

		''' <summary>
		''' Read context menu items from functions of DataClass and create submenu(s) registered by event ContextDataClassEvent
		''' </summary>
		''' <param name="parameters">control raised event</param>
		Private Sub OnContextDataClassCommand(parameters As Object)
			' Builds the context menu from the data class's functions; for multi-account fields
			' the functions of the resolved account class are shown in addition to the
			' multi-account ones.
			Dim list As New List(Of DataClassViewModel)
			Dim currentDataClass As DataClass
			Dim functionListGenerateNewKey As New List(Of [Function])
			Dim isDataClassMultiKonto As Boolean
			Dim valueUserIputStart As String
			Dim isValueStartValid As Boolean
			Dim datacClassHasGenerateNewKey As Boolean

			Dim firstFuncBeginGroupSave As Nullable(Of Boolean) = Nothing
			Dim firstFunctionAdd As [Function] = Nothing
			Dim btn As ButtonInfo = Nothing

			list.Add(Me)
			' The source value is pushed first, so the menu works on what is currently typed.
			UpdateSourceValue()
			If parameters IsNot Nothing Then
				btn = CType(parameters, ButtonInfo)
			Else
				RaiseEvent GetButtonContextMenuControl(btn)
			End If

			currentDataClass = _metadata.DataClass

			' The account class is resolved from Field1's committed value; only if it differs from
			' the multi-account class and the multi-account class has functions is the function
			' list merged.
			If currentDataClass.KeyValue.Equals("clsMultiKonto.Sage.System", StringComparison.OrdinalIgnoreCase) Then
				valueUserIputStart = Field1.Value
				AnalyseMultiKontoUserInput(valueUserIputStart, "", currentDataClass, isValueStartValid)
				If Not currentDataClass.Equals(_metadata.DataClass) AndAlso
				   Not _metadata.DataClass.FunctionSet Is Nothing AndAlso
				   Not _metadata.DataClass.FunctionSet.Functions Is Nothing AndAlso
				   _metadata.DataClass.FunctionSet.Functions.Count > 0 Then
					'Functions of  clsMultiKonto not visible in contextMenu
					'Delete all functions and add later the functions of the found dataClass
					If currentDataClass.FunctionSet Is Nothing Then
						currentDataClass.FunctionSet = New FunctionSet()
					End If
					If currentDataClass.FunctionSet.Functions Is Nothing Then
						currentDataClass.FunctionSet.Functions = New Functions()
					End If
					' Marks that the resolved class's function list has been changed for the menu
					' and must be restored afterwards.
					datacClassHasGenerateNewKey = True
					functionListGenerateNewKey.AddRange(currentDataClass.FunctionSet.Functions)
					' The merged list puts the multi-account functions first, then the account
					' class's own functions, with the first of its own set as a group start so the
					' menu shows a separator between the two.
					currentDataClass.FunctionSet.Functions.Clear()
					Dim selectionAdded As Boolean
					For Each f As [Function] In _metadata.DataClass.FunctionSet.Functions
						currentDataClass.FunctionSet.Functions.Add(f)
						selectionAdded = True
					Next
					If functionListGenerateNewKey.Count > 0 Then
						firstFunctionAdd = functionListGenerateNewKey(0)
					End If
					'always reset the BeginGroup Property in the added functions. (was set from DataClass KontoFührend with property true)
					If selectionAdded AndAlso firstFunctionAdd IsNot Nothing Then
						firstFuncBeginGroupSave = firstFunctionAdd.BeginGroup
						firstFunctionAdd.BeginGroup = True
					End If

					For Each f As [Function] In functionListGenerateNewKey
						currentDataClass.FunctionSet.Functions.Add(f)
					Next
				End If
			End If

			DataClassHelper.OnDataClassContextMenuDCCommand(_partControl, currentDataClass, list, Me, AddressOf OnContextMenuClick, btn)

			' The function set belongs to shared metadata, so the account class's original list
			' and the first function's BeginGroup flag are restored once the menu has been built.
			If datacClassHasGenerateNewKey Then
				currentDataClass.FunctionSet.Functions.Clear()
				For Each f As [Function] In functionListGenerateNewKey
					currentDataClass.FunctionSet.Functions.Add(f)
				Next
				If firstFuncBeginGroupSave IsNot Nothing AndAlso firstFunctionAdd IsNot Nothing Then
					firstFunctionAdd.BeginGroup = firstFuncBeginGroupSave.Value
				End If
			End If

		End Sub


		Private Sub OnContextMenuClick(sender As Object, e As RoutedEventArgs)
			Dim clickedItem = CType(sender, MenuItem)
			' A False result from the helper ends handling here without raising MenuItemClicked.
			If Not DataClassHelper.ContextMenuClose(clickedItem) Then
				Return
			End If
			Dim handled As Boolean = False
			RaiseEvent MenuItemClicked(clickedItem, handled)

			If Not handled Then
				TraceLog.Logger.LogError("MenuItemClicked Event not handled")
			End If
		End Sub

#End Region


		Public Sub OnMacroCallback(args As MacroCallbackArgs)
			Try
				' Filter callbacks are merged into AdditionalParameters by name, updating an
				' existing entry in place or appending a new one; any other callback type is
				' forwarded to the segment whose macro is running, which must be set at that
				' moment.
				Select Case args.Type
					Case CallbackType.SetAdditionalSearchFilterValue
						'for AddPermanentFilters callback
						For Each ahsfsp As AdHocFilterSearchParameter In args.AdHocFilterSearchParameters
							Dim par As AdHocFilterSearchParameter = AdditionalParameters.FromName(ahsfsp.Name)
							If par Is Nothing Then
								par = New AdHocFilterSearchParameter()
								AdditionalParameters.Add(par)
							End If
							par.Name = ahsfsp.Name
							par.DataType = ahsfsp.DataType
							par.Value = ahsfsp.Value
							par.FilterType = ahsfsp.FilterType
							par.DeactivateFilerControl = ahsfsp.DeactivateFilerControl
							' Date lists are passed through the list parser with ';' as the
							' delimiter before being stored.
							If par.FilterType = FilterType.DateList Then
								par.Value = SeparatedListParser.GetListWithoutDelimiter(par.Value, ";"c, par.DataType)
							End If
						Next
					Case Else
						_currentBeforeSearchMakroField.RaiseFieldMacroCallback(args)
				End Select
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Passes both the stored parent view model and the one given by the caller to the lookup
		''' query.
		''' </summary>
		Public Async Function GetAutoCompleteEntriesAsync(e As GetAutoCompleteEntriesEventArgs, cancellationToken As CancellationToken, parentViewModelIn As PartViewModelBase) As Task
			Await _lookup.QueryEntriesAsync(e.InputText, e.PreviousPartName, cancellationToken, ParentViewModel, parentViewModelIn)
		End Function

		''' <summary>
		''' Reads the raw filter expression from a data-edit or multi-edit part, or uses an empty
		''' one for other parts, and lets the helper resolve it against the parent;
		''' parentViewModelIn must not be Nothing.
		''' </summary>
		Friend Shared Function GetDataClassFilterValues(parentViewModelIn As PartViewModelBase) As String
			Dim filterValues As String = String.Empty
			Dim editPart = TryCast(parentViewModelIn.Metadata, DataEditPart)
			Dim selEditPart As MultiDataEditPart
			If editPart IsNot Nothing Then
				filterValues = editPart.DataClassFilterValues
			Else
				selEditPart = TryCast(parentViewModelIn.Metadata, MultiDataEditPart)
				If selEditPart IsNot Nothing Then
					filterValues = selEditPart.DataClassFilterValues
				End If
			End If
			Return DataClassHelper.GetDataClassFilterValues(filterValues, parentViewModelIn)
		End Function

		Public Function GetRecentListAsync(dataClassInput As DataClassEditInput, cancellationToken As CancellationToken, parentViewModelIn As PartViewModelBase) As Task(Of TempLookUpEntries)
			Dim filterValues As String = GetDataClassFilterValues(parentViewModelIn)
			Return _lookup.QueryEntriesAsync(dataClassInput.InputText, dataClassInput.Usage, cancellationToken, filterValues, dataClassInput.RecentListPartname, dataClassInput.RecentListFieldname, dataClassInput.DataClassFullName)
		End Function

		''' <summary>
		''' Validates and resolves a typed key value through the data-class helper, updates the
		''' error message, matchcodes and Field2, and returns the text to display.
		''' </summary>
		Public Function DoDataClassExecute(val As String) As String
			Dim displayMatchcode As String = ""
			Dim matchcodeValue As String = ""
			Dim matchcodeValue2 As String = ""
			Dim value1 As String = ""
			Dim value2 As String = If(Field2 IsNot Nothing, Field2.Value, String.Empty)
			Dim errorMsg As String = ""

			' Entering the new-entry preset clears OldValue, so the preset is evaluated as a fresh
			' entry.
			If val = _metadata.DataClass.InputMask.PresetNewEntry Then
				Field1.OldValue = ""
			End If

			DataClassHelper.DoDataClassExecute(_partControl, _metadata.DataClass, ParentViewModel, Field1, val, Field2, value2, Usage,
											   displayMatchcode, matchcodeValue, value1, matchcodeValue2, errorMsg)

			' The empty-value flag is set only for this one error update and reset right after, so
			' an empty Field1 can be marked invalid by the data-class check.
			If Field1.Value = String.Empty AndAlso errorMsg <> String.Empty Then
				Field1.IsEmptyDataClassValidate = True
			End If

			Field1.SetErrorMessageAsync(errorMsg, String.Empty)
			Field1.IsEmptyDataClassValidate = False

			' On success the display text is the resolved matchcode; on error the input is
			' returned unchanged.
			If String.IsNullOrEmpty(errorMsg) Then
				val = displayMatchcode

				' Visibility.Visible for Matchcode, only if it was not explicitly hidden (see FieldVisibilityCallback)
				If _metadata.DataClass.HasMatchcode AndAlso Matchcode1 IsNot Nothing Then

					' The first matchcode is shown only in an editor that is not part of a
					' permanent or ad-hoc filter.
					If Usage = FieldUsage.Editor AndAlso Not InPermanentFilter AndAlso Not InAdHocFilter Then 'SGD-87671
						Matchcode1.Visibility = Visibility.Visible
					End If
				End If
			End If

			' Matchcodes and Field2 are overwritten with the helper's results even when an error
			' was reported.
			If Matchcode1 IsNot Nothing Then Matchcode1.Value = matchcodeValue
			If Matchcode2 IsNot Nothing Then Matchcode2.Value = matchcodeValue2
			If Field2 IsNot Nothing Then Field2.Value = value1

			Return val
		End Function

		''' <summary>
		''' Removes a key value from the data-class cache; an empty value does nothing, and a
		''' failure is shown as an error on Field1.
		''' </summary>
		Public Sub DoDataDeleteFromCache(val As String)
			If String.IsNullOrEmpty(val) Then Return

			Dim strError As String = ""
			DataClassHelper.DoDataClassDeleteFromCache(_partControl, _metadata.DataClass, val, strError)

			If Not String.IsNullOrEmpty(strError) Then Field1.SetErrorMessageAsync(strError, String.Empty)
		End Sub

		''' <summary>
		''' Returns the new-entry preset only when the parent is not loading, Field1 is empty or
		''' overwriting is requested, and Field1 is an enabled, writable primary key of a key type
		''' other than NewEntry; otherwise it returns an empty string.
		''' </summary>
		Public Function GetNewEntryPreset(overwriteCurrentValue As Boolean) As String
			If Not _
				(ParentViewModel IsNot Nothing AndAlso ParentViewModel.IsLoading) Then 'nur überschreiben wenn nicht gerade geladen wird: bei Aufrief aus GotFocus
				If Field1.Value = Nothing OrElse overwriteCurrentValue Then
					If Field1.IsEnabled AndAlso Not Field1.IsReadOnly AndAlso
						Field1.Usage = FieldUsage.PrimaryKey AndAlso
						_metadata.DataClass.DataTypeKey <> KeyDataType.NewEntry Then
						Return _metadata.DataClass.InputMask.PresetNewEntry
					End If
				End If
			End If
			Return String.Empty
		End Function

		' wird aufgerufen um die Defaults bzw. NewEntry Berechnung wieder auf den aktiven Wert zu initialisieren und darin die ganzen AutoNumber etc. Funktionen zu berechnen.
		Public Sub SetFieldsDefaultValueToNewEntry()
			' Evaluates the new-entry preset again as a primary key and stores the results as the
			' segments' defaults, leaving their current values unchanged.
			Dim currentValue As String = Nothing
			Dim defaultValue As String = Nothing
			Dim displayMatchcode As String = Nothing
			Dim errorMsg As String = Nothing
			DataClassHelper.DoDataClassExecute(_partControl, _metadata.DataClass, ParentViewModel, Field1, _metadata.DataClass.InputMask.PresetNewEntry, Field2, "", FieldUsage.PrimaryKey, currentValue, displayMatchcode, defaultValue, errorMsg, ErrorMessage)
			Field1.DefaultValue = currentValue
			If Field2 IsNot Nothing Then
				Field2.DefaultValue = defaultValue
			End If
		End Sub

		''' <summary>
		''' Switches the title display, which is collapsed when the view model is created.
		''' </summary>
		Public Sub SetTitleVisibility(visi As Visibility)
			ShowTitle = visi
		End Sub
	End Class
End Namespace
