' Models one node of a chain of service call entries, each holding a caller object, a property
' name, request and response models, and a read and a write option. The constructor rewrites the
' short option syntax into enum names and splits the result on ';' into one read:write pair per
' chain depth. It then walks this node and its Child links recursively, giving each node the pair
' at its depth. Once a node gets Ersetzen or Neu as its write option, every deeper node gets
' Ignorieren:Ignorieren. The caller and the models are stored untyped and are typed on read via
' TryCast.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Core.Data

#Region " Interne Klasse zum Aufbau eines Stacks für Servicecaller (Teil mit den Options)"


Friend Class ServiceStackItem
	Private _propertyName As String
	Private _caller As Object
	Private _level As Integer
	Private _child As ServiceStackItem
	Private _requestModel As IDataContainerElement
	Private _responseModel As IDataContainerElement

	''' <summary>
	''' Differenzierung für den Lesebereich
	''' </summary>
	Public Enum ReadOptions
		''' <summary>
		''' First member, so it is value 0, which GetOptions and RecalcOptions fall back to for
		''' missing or unparsable parts.
		''' </summary>
		Ignorieren
		Vollstaendig
		FelderUndKinder
		NurFelder
		NurKinder
	End Enum
	''' <summary>
	''' Differenzierung für den Schreibbereich
	''' </summary>
	Public Enum WriteOptions
		''' <summary>
		''' Value 0, the fallback just as in ReadOptions; Ersetzen and Neu also reset all deeper
		''' nodes.
		''' </summary>
		Ignorieren
		Ersetzen
		FelderUndKinder
		NurFelder
		NurKinder
		Neu
	End Enum
	Private _ReadOption As ReadOptions
	Private _WriteOption As WriteOptions
	Private _RowIndex As Integer
	Private _ColName As String

	Friend Property ReadOption() As ReadOptions
		Get
			Return _ReadOption
		End Get
		Set(value As ReadOptions)
			_ReadOption = value
		End Set
	End Property
	Friend Property WriteOption() As WriteOptions
		Get
			Return _WriteOption
		End Get
		Set(value As WriteOptions)
			_WriteOption = value
		End Set
	End Property
	Friend Property RowIndex() As Integer
		Get
			Return _RowIndex
		End Get
		Set(value As Integer)
			_RowIndex = value
		End Set
	End Property
	Friend Property ColName() As String
		Get
			Return _ColName
		End Get
		Set(value As String)
			_ColName = value
		End Set
	End Property

	''' <summary>
	''' Sets this node's options and, through RecalcOptions, overwrites the options of every node
	''' already linked below childStackItem. Example: 'v:l;f' becomes
	''' 'Vollstaendig:Ignorieren;NurFelder:NurFelder', so this node reads fully without writing, and
	''' its child reads and writes fields only.
	''' </summary>
	Public Sub New(caller As Object, propertyName As String, options As String, childStackItem As ServiceStackItem, callerType As ServiceCallerType, methodname As String)
		_child = childStackItem
		_caller = caller
		_propertyName = propertyName
		Me._callerType = callerType
		Me._methodname = methodname


		' An empty option string ends up as 'Vollstaendig:Ersetzen', because
		' TranslateOptionsSyntax treats an empty segment like 'v'. Ersetzen then resets all child
		' nodes.
		If String.IsNullOrEmpty(options) Then
			options = String.Empty
		End If

		' Übersetzung von evtl. enthaltenen V,F,FS,FA-Parametern
		options = TranslateOptionsSyntax(options)

		' Depth 0 and no reset, so this node takes the first pair.
		RecalcOptions(Me, GetOptions(options), 0, False)
	End Sub

	''' <summary>
	''' Splits on ';' into one entry per chain depth, and each entry on ':' into a read part and a
	''' write part; blanks are removed and case is ignored. A part that is missing or is not an enum
	''' name stays Ignorieren, so 'NurFelder' alone yields NurFelder:Ignorieren.
	''' </summary>
	Private Shared Function GetOptions(options As String) As List(Of Tuple(Of ReadOptions, WriteOptions))
		Dim parts = options.Split(";"c)
		Dim lst = New List(Of Tuple(Of ReadOptions, WriteOptions))()

		For Each part As String In parts
			Dim optionsParts = part.Split(":"c)
			Dim readOption As ReadOptions = ReadOptions.Ignorieren
			Dim writeOption As WriteOptions = WriteOptions.Ignorieren
			If optionsParts.Length > 0 Then
				[Enum].TryParse(Of ReadOptions)(optionsParts(0).Replace(" ", ""), True, readOption)
			End If
			If optionsParts.Length > 1 Then
				[Enum].TryParse(Of WriteOptions)(optionsParts(1).Replace(" ", ""), True, writeOption)
			End If
			lst.Add(New Tuple(Of ReadOptions, WriteOptions)(readOption, writeOption))
		Next
		Return lst
	End Function

	''' <summary>
	''' Walks the Child chain depth by depth, with level as the index into optionList; nodes deeper
	''' than the list get Ignorieren:Ignorieren. The Level property is not touched here.
	''' </summary>
	Private Shared Sub RecalcOptions(stackItem As ServiceStackItem, optionList As List(Of Tuple(Of ReadOptions, WriteOptions)), level As Integer, resetOptions As Boolean)
		If stackItem IsNot Nothing Then
			If resetOptions Then
				' Ab einem Schreibknoten gibt es ab jetzt nur noch das Bitmuster 0:0
				stackItem.ReadOption = ReadOptions.Ignorieren
				stackItem.WriteOption = WriteOptions.Ignorieren

			Else
				If optionList.Count > level Then
					stackItem.ReadOption = optionList(level).Item1
					stackItem.WriteOption = optionList(level).Item2
				Else
					stackItem.ReadOption = ReadOptions.Ignorieren
					stackItem.WriteOption = WriteOptions.Ignorieren
				End If

				' Bei Ersetzen oder Neu werden die Optionen aller folgenden Knoten zurückgesetzt.
				If stackItem.WriteOption = WriteOptions.Ersetzen Or stackItem.WriteOption = WriteOptions.Neu Then
					resetOptions = True
				End If
			End If

			RecalcOptions(stackItem.Child, optionList, level + 1, resetOptions)
		End If
	End Sub

	''' <summary>
	''' Übersetzung von V, L, S (+ - Kombinationen hieraus)
	''' </summary>
	Private Function TranslateOptionsSyntax(options As String) As String
		' Each segment is rewritten to 'Read:Write' enum names and the segments are rejoined with
		' ';'. If any first half is not v, f, fs, fa or empty, or a lone segment is unknown, the
		' whole input is returned unchanged, so enum names such as 'NurFelder:NurFelder' pass
		' straight to GetOptions.
		Dim stackParts As String() = options.Split(";"c)
		Dim optionsPartsPart As String()
		Dim optionsPart As String
		Dim isValidSyntax As Boolean = True
		Dim partCount As Integer = 0
		Dim sb As New System.Text.StringBuilder()

		For Each stackItem As String In stackParts
			optionsPartsPart = stackItem.Split(":"c)

			' Separator hinzufügen
			If partCount > 0 Then
				sb.Append(";")
			End If
			partCount += 1

			If optionsPartsPart.Length < 1 Then
				isValidSyntax = False

			ElseIf optionsPartsPart.Length = 1 Then
				' Read + Write 
				optionsPart = optionsPartsPart(0).ToLower(Globalization.CultureInfo.InvariantCulture)
				' A lone segment sets read and write together; an empty segment, for example
				' between two ';', counts as 'v'.
				If optionsPart = "v" OrElse optionsPart = "" Then
					AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ersetzen)
				ElseIf optionsPart = "f" Then
					AppendOptions(sb, ReadOptions.NurFelder, WriteOptions.NurFelder)
				ElseIf optionsPart = "fs" Then
					AppendOptions(sb, ReadOptions.FelderUndKinder, WriteOptions.FelderUndKinder)
				ElseIf optionsPart = "fa" Then
					' 'fa' maps exactly like 'v'.
					AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ersetzen)
				Else
					isValidSyntax = False
				End If


			ElseIf optionsPartsPart.Length > 1 Then
				' Only the first two halves are read. The second picks l (read), s (write) or ls
				' (both), and for v also n or ln, which write with Neu.
				optionsPart = optionsPartsPart(0).ToLower(Globalization.CultureInfo.InvariantCulture)
				If optionsPart = "v" OrElse optionsPart = "" Then
					optionsPart = optionsPartsPart(1).ToLower(Globalization.CultureInfo.InvariantCulture)
					If optionsPart = "l" Then
						AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ignorieren)
					ElseIf optionsPart = "s" Then
						AppendOptions(sb, ReadOptions.Ignorieren, WriteOptions.Ersetzen)
					ElseIf optionsPart = "ls" Then
						AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ersetzen)
					ElseIf optionsPart = "n" Then
						AppendOptions(sb, ReadOptions.Ignorieren, WriteOptions.Neu)
					ElseIf optionsPart = "ln" Then
						AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Neu)
					End If

				ElseIf optionsPart = "f" Then
					optionsPart = optionsPartsPart(1).ToLower(Globalization.CultureInfo.InvariantCulture)
					If optionsPart = "l" Then
						AppendOptions(sb, ReadOptions.NurFelder, WriteOptions.Ignorieren)
					ElseIf optionsPart = "s" Then
						AppendOptions(sb, ReadOptions.Ignorieren, WriteOptions.NurFelder)
					ElseIf optionsPart = "ls" Then
						AppendOptions(sb, ReadOptions.NurFelder, WriteOptions.NurFelder)
					End If

				ElseIf optionsPart = "fs" Then
					optionsPart = optionsPartsPart(1).ToLower(Globalization.CultureInfo.InvariantCulture)
					If optionsPart = "l" Then
						AppendOptions(sb, ReadOptions.FelderUndKinder, WriteOptions.Ignorieren)
					ElseIf optionsPart = "s" Then
						AppendOptions(sb, ReadOptions.Ignorieren, WriteOptions.FelderUndKinder)
					ElseIf optionsPart = "ls" Then
						AppendOptions(sb, ReadOptions.FelderUndKinder, WriteOptions.FelderUndKinder)
					End If

				ElseIf optionsPart = "fa" Then
					optionsPart = optionsPartsPart(1).ToLower(Globalization.CultureInfo.InvariantCulture)
					If optionsPart = "l" Then
						AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ignorieren)
					ElseIf optionsPart = "s" Then
						AppendOptions(sb, ReadOptions.Ignorieren, WriteOptions.Ersetzen)
					ElseIf optionsPart = "ls" Then
						AppendOptions(sb, ReadOptions.Vollstaendig, WriteOptions.Ersetzen)
					End If

				Else
					isValidSyntax = False
				End If
			End If
		Next

		If isValidSyntax Then
			Return sb.ToString()
		Else
			Return options
		End If
	End Function

	Private Sub AppendOptions(sb As System.Text.StringBuilder, readOptionFlag As ReadOptions, writeOptionFlag As WriteOptions)
		' Writes the enum names joined by ':', the form that GetOptions parses back.
		sb.Append(String.Join(":", readOptionFlag.ToString(), writeOptionFlag.ToString()))
	End Sub


	Friend Property Caller() As Object
		Get
			Return _caller
		End Get
		Set(value As Object)
			_caller = value
		End Set
	End Property

	Friend Property Level() As Integer
		Get
			Return _level
		End Get
		Set(value As Integer)
			_level = value
		End Set
	End Property

	Friend Property PropertyName() As String
		Get
			Return _propertyName
		End Get
		Set(value As String)
			_propertyName = value
		End Set
	End Property

	''' <summary>
	''' Shares _caller with Caller and ObjectProvider; the getter yields Nothing when the caller is
	''' not a DataFieldMultiEditViewModel, which also makes IsCollection false.
	''' </summary>
	Friend Property CollectionProvider() As DataFieldMultiEditViewModel
		Get
			Return TryCast(_caller, DataFieldMultiEditViewModel)
		End Get
		Set(value As DataFieldMultiEditViewModel)
			_caller = value
		End Set
	End Property

	Friend Property ObjectProvider() As DataEditPartViewModel
		Get
			Return TryCast(_caller, DataEditPartViewModel)
		End Get
		Set(value As DataEditPartViewModel)
			_caller = value
		End Set
	End Property
	Public ReadOnly Property IsCollection() As Boolean
		Get
			Return Me.CollectionProvider IsNot Nothing
		End Get
	End Property

	Public Property Child() As ServiceStackItem
		Get
			Return _child
		End Get
		Set(value As ServiceStackItem)
			_child = value
		End Set
	End Property
	''' <summary>
	''' The model is kept untyped; RequestModel and RequestModels each return it only if it has
	''' their type, and the other returns Nothing.
	''' </summary>
	Public Sub SetRequestModel(data As IDataContainerElement)
		_requestModel = data
	End Sub
	Public Sub SetResponseModel(data As IDataContainerElement)
		_responseModel = data
	End Sub

	Public ReadOnly Property RequestModel() As DataContainer
		Get
			Return TryCast(_requestModel, DataContainer)
		End Get
	End Property
	Public ReadOnly Property RequestModels() As DataContainerSet
		Get
			Return TryCast(_requestModel, DataContainerSet)
		End Get
	End Property
	Public ReadOnly Property ResponseModel() As DataContainer
		Get
			Return TryCast(_responseModel, DataContainer)
		End Get
	End Property
	Public ReadOnly Property ResponseModels() As DataContainerSet
		Get
			Return TryCast(_responseModel, DataContainerSet)
		End Get
	End Property


	Private _callerType As ServiceCallerType
	Public ReadOnly Property CallerType() As ServiceCallerType
		Get
			Return _callerType
		End Get
	End Property

	Private _methodname As String = Nothing
	Public ReadOnly Property MethodName() As String
		Get
			Return _methodname
		End Get
	End Property

	''' <summary>
	''' Builds a label from the caller type and the method name; for example, AppService with 'Load'
	''' gives "MS-Access Service 'Load'". An unlisted type leaves txt as Nothing, which concatenates
	''' as empty and gives " 'Load'".
	''' </summary>
	Public Function GetCallerInfo() As String

		Dim txt As String = Nothing

		Select Case Me.CallerType
			Case ServiceCallerType.Undefined
				txt = "(undefinierter Aufrufer)"
			Case ServiceCallerType.DataService
				txt = "Web Datenservice"
			Case ServiceCallerType.AppService
				txt = "MS-Access Service"
			Case ServiceCallerType.AppLibraryService
				txt = "Lokaler Service"
		End Select

		Return String.Format(txt & " '{0}'", Me.MethodName)

	End Function

End Class


#End Region
