' Turns configured functions and link-part links into call strings for the host application and
' hands them to the host through IHost. Calls are dispatched by their FunctionCallType.
' Application calls are assembled as VBA-style calls, with placeholders resolved from the part id,
' drilldown keys, named parameters, key fields, field-value callbacks and sender fields. Hyperlink
' and drilldown calls fill a format string obtained from the host, while in-place drilldowns go
' straight to the host and yield an empty string. The Function-based CallApplicationFunction
' overloads build the string first and skip the host when it is empty; drag-and-drop support
' builds either a multi-selection call or PartDragData contracts.
Imports System.Globalization
Imports System.Text
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].ControlCenter.Controller
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations
Imports Renlarex.[Shared].RealTimeData.Common.Utilities

Namespace [Shared]

  ''' <summary>
  '''   Manages the current <see cref="RealTimeData.Common.Function"/>s.
  ''' </summary>
  Friend Class ApplicationFunctionManager

#Region "Consts"

    ''' <summary>
    ''' Holds one double-quote character; BuildVbaCall and BuildPivotVbaCall use it to open and
    ''' close a quoted string argument in the generated call text.
    ''' </summary>
    Private Const SingleQuotation As String = """"
    ''' <summary>
    ''' Two double-quote characters, the escaped form of a quote inside a quoted literal;
    ''' multi-select parameter text has each embedded quote doubled with this so it stays inside the
    ''' surrounding SingleQuotation pair.
    ''' </summary>
    Private Const DoubleQuotation As String = """"""

#End Region

#Region "Fields"

    ''' <summary>
    ''' Host that supplies the hyperlink and drilldown format strings, reports whether in-place
    ''' drilldown is possible and executes the finished calls; set once in the constructor.
    ''' </summary>
    Private ReadOnly _host As IHost

#End Region

#Region "Constructors"

    ''' <summary>
    '''   Initializes a new instance of the <see cref="ApplicationFunctionManager"/> class.
    ''' </summary>
    ''' <param name="host">The host.</param>
    Public Sub New(host As IHost)
      ' Rejecting Nothing here lets the other methods dereference _host without checking;
      ' CallApplicationFunction(String, Object) checks anyway.
      If (host Is Nothing) Then
        Throw New ArgumentNullException("host")
      End If
      Me._host = host
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    '''   Gets the default application function.
    ''' </summary>
    ''' <param name="functions">The functions the default function should be searched in.</param>
    ''' <returns>
    '''   Returns the application function or <b>Nothing</b> (VB) / NULL (C#) if there is no function or
    '''   the application is unknown.
    ''' </returns>
    Public Function GetDefaultApplicationFunction(functions As Functions) As [Function]
      If (functions Is Nothing) Then
        Return Nothing
      End If

      ' Returns the first function, in collection order, whose Type is Application; Nothing when
      ' the collection is empty or holds none.
      Return functions.FirstOrDefault(Function(p) p.Type = FunctionBehavior.Application)
    End Function

    ''' <summary>
    '''   Gets function call for link.
    ''' </summary>
    ''' <param name="link">The link.</param>
    ''' <returns></returns>
    Public Function GetFunctionCall(link As LinkPartLink) As String
      If (link Is Nothing) Then
        Return String.Empty
      End If

      Dim functionCall As String = String.Empty
      If (link.FunctionCall Is Nothing) Then
        'do nothing
      Else
        ' Link calls are built without any placeholder resolution, unlike the Function-based
        ' overload, since no key fields, parameters or callbacks are available here.
        Select Case link.FunctionCall.Type
          Case FunctionCallType.Application
            functionCall = BuildVbaCall(link)

          Case FunctionCallType.Hyperlink
            ' The host format receives the first link parameter double-quoted as argument {0}, so
            ' the URL reaches the host call as a string literal.
            functionCall = String.Format(CultureInfo.InvariantCulture, _host.GetInternetCallFormat(), link.FunctionCallParameter1.FormatDoubleQuoted())

          Case FunctionCallType.DrillDown
            functionCall = GetDrilldownCall(link)

          Case FunctionCallType.InplaceDrillDown
            ' In-place drilldown is executed immediately with no key fields and leaves
            ' functionCall empty, so callers get String.Empty and have nothing further to send.
            CallInplaceDrilldown(link.ChildPartFullName, link.ConfigurationId, link.DataSource, Nothing)
        End Select
      End If

      Return functionCall
    End Function

    ''' <summary>
    '''   Gets function call.
    ''' </summary>
    ''' <param name="func">The func.</param>
    ''' <param name="configId">The config id.</param>
    ''' <param name="queryElements">The query elements.</param>
    ''' <param name="drillDown">The drill down.</param>
    ''' <param name="namedParameters">The named parameters.</param>
    ''' <param name="keyFields">The key fields.</param>
    ''' <param name="senderFields">The sender fields.</param>
    ''' <param name="getFieldValueInfo">The get field value information.</param>
    ''' <param name="getPrimaryKeyFieldName">Name of the primary key field.</param>
    ''' <returns></returns>
    Private Function GetFunctionCall(func As [Function], selectionCount As Integer, configId As String, queryElements As DataSource, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As List(Of KeyFieldValues), senderFields As String(), getFieldValueInfo As GetFieldValueInfosDelegate, getPrimaryKeyFieldName As GetPrimaryKeyFieldNameDelegate) As String
      If (func Is Nothing) Then
        Return String.Empty
      End If

      Dim callFunc As String = String.Empty
      If (func.FunctionCall Is Nothing) Then
        'do nothing
      Else
        Select Case func.FunctionCall.Type
          Case FunctionCallType.Application, FunctionCallType.ApplicationCustom
            ' Wraps the single sender field array in a list to fit the IEnumerable(Of String())
            ' parameter of BuildVbaCall; with multi-select only selection 0 therefore gets sender
            ' fields and later selections get Nothing.
            Dim senderFieldList As New List(Of String())
            senderFieldList.Add(senderFields)
            ' handleDragDrop is False, so each further selection takes its own key field set at
            ' the same index.
            callFunc = BuildVbaCall(func, selectionCount, configId, queryElements, drillDown, namedParameters, keyFields, senderFieldList, False, getFieldValueInfo, getPrimaryKeyFieldName)

          Case FunctionCallType.Hyperlink
            callFunc = String.Format(CultureInfo.InvariantCulture, _host.GetInternetCallFormat(), func.FunctionCallParameter1.FormatDoubleQuoted())

          Case FunctionCallType.DrillDown
            callFunc = GetFunctionCallDrillDown(func, configId, queryElements, drillDown, namedParameters, keyFields, senderFields)

          Case FunctionCallType.InplaceDrillDown
            If (_host.IsInplaceDrilldownPossible) Then
              ' Only the first key field set is passed; the in-place call runs now and callFunc
              ' stays empty, which makes CallApplicationFunction return Nothing without calling
              ' the host a second time.
              CallInplaceDrilldown(func.ChildPartFullName, configId, queryElements, If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing))
            Else
              ' When the host cannot drill down in place, the function is treated as an ordinary
              ' drilldown and yields a call string.
              callFunc = GetFunctionCallDrillDown(func, configId, queryElements, drillDown, namedParameters, keyFields, senderFields)
            End If
        End Select
      End If

      Return callFunc
    End Function

    ''' <summary>
    '''   Gets function call drill down.
    ''' </summary>
    ''' <param name="func">The function.</param>
    ''' <param name="configId">The config id.</param>
    ''' <param name="queryElements">The query elements.</param>
    ''' <param name="drillDown">The drill down.</param>
    ''' <param name="namedParameters">The named parameters.</param>
    ''' <param name="keyFields">The key fields.</param>
    ''' <param name="senderFields">The sender fields.</param>
    ''' <returns></returns>
    Private Function GetFunctionCallDrillDown(func As [Function], configId As String, queryElements As DataSource, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As List(Of KeyFieldValues), senderFields As String()) As String
      Dim callFunc As String

      ' Must run before ReplacePlaceholders: it rewrites the first key field set in place so the
      ' resolved key values carry their type code, and because those objects belong to the caller
      ' the change outlives this call.
      PrepareKeyFieldsForDrilldown(If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing))

      callFunc = GetDrilldownCall(func)
      ' Resolution runs with no field-value or primary-key callbacks and row index 1, so only part
      ' id, drilldown keys, named parameters, the first key field set and the sender fields can
      ' fill placeholders.
      callFunc = ReplacePlaceholders(callFunc, configId, drillDown, namedParameters, If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing), If(senderFields IsNot Nothing, senderFields, Nothing), Nothing, Nothing, 1)
      Return callFunc
    End Function

    ''' <summary>
    ''' Encodes each of the first nine key values (positions 0 to 8) by prefixing its numeric data
    ''' type as at least three digits and switching the type to Relation; positions that are Nothing
    ''' are skipped. A value ABC whose data type number is 5 becomes 005ABC.
    ''' </summary>
    Private Sub PrepareKeyFieldsForDrilldown(keyFields As KeyFieldValues)
      If (keyFields Is Nothing) Then
        Return
      End If

      For idx As Integer = 1 To 9
        Dim keyField As KeyFieldValue = keyFields.Item(idx - 1)

        If keyField IsNot Nothing Then
          ' The type number is read before DataType is overwritten on the next line; swapping the
          ' two lines would encode every value with the Relation code instead.
          keyField.Value = String.Format(CultureInfo.InvariantCulture, "{0:00#}{1}", CInt(keyField.DataType), keyField.Value)
          keyField.DataType = DataTypeExtended.Relation
        End If
      Next
    End Sub

    ''' <summary>
    '''   Calls inplace drilldown.
    ''' </summary>
    ''' <param name="childKey">The child key.</param>
    ''' <param name="configId">The configuration id.</param>
    ''' <param name="queryElements">The query elements.</param>
    ''' <param name="keyFields">The key fields.</param>
    Private Sub CallInplaceDrilldown(childKey As String, configId As String, queryElements As DataSource, keyFields As KeyFieldValues)
      ' Builds an in-place drilldown request whose caller id is the configuration id, then hands
      ' it to the host along with the child part name.
      Dim drilldown = New DrilldownParameter()
      With drilldown
        .IsInplace = True
        .CallerId = configId

        If (keyFields IsNot Nothing) Then
          ' Keys is filled 1-based while KeyFieldValues is read 0-based, so slot idx receives item
          ' idx - 1; only the first nine positions are copied and Nothing entries leave their slot
          ' unset.
          For idx As Integer = 1 To 9
            Dim keyField As KeyFieldValue = keyFields.Item(idx - 1)
            If keyField IsNot Nothing Then
              .Keys.Set(idx, keyField.Value, keyField.DataType)
            End If
          Next
        End If
      End With
      _host.InplaceDrilldown(childKey, drilldown)
    End Sub

    ''' <summary>
    '''   Calls the application dialog.
    ''' </summary>
    ''' <param name="dialogName">Name of the dialog.</param>
    ''' <param name="parameters">The application parameters.</param>
    Public Sub CallApplicationDialogPivot(dialogName As String, parameters As NamedParameters)
      ' The pivot call is sent with an empty sender and without the verbose logging done by
      ' CallApplicationFunction(String, Object).
      Dim functionCall As String = BuildPivotVbaCall(dialogName, parameters)
      _host.CallApplicationFunction(functionCall, "")
    End Sub

    ''' <summary>
    '''   Calls the application function.
    ''' </summary>
    ''' <param name="functionName">Name of the function.</param>
    ''' <param name="parameters">The application parameters.</param>
    Public Function CallApplicationFunction(functionName As String, parameters As NamedParameters) As Object
      Dim functionCall As String = BuildVbaCall(functionName, parameters)
      Return _host.CallApplicationFunction(functionCall, "")
    End Function

    ''' <summary>
    '''   Calls the application function.
    ''' </summary>
    ''' <param name="func">The function.</param>
    Public Function CallApplicationFunction(func As [Function], getFieldValueInfo As GetFieldValueInfosDelegate, getPrimaryKeyFieldName As GetPrimaryKeyFieldNameDelegate, selectionCount As Integer) As Object
      ' Delegates with an empty configuration id and no data source, drilldown, parameters, key
      ' fields or sender fields, so placeholders can be filled only through the two callbacks.
      Return CallApplicationFunction(func, "", Nothing, Nothing, Nothing, Nothing, Nothing, getFieldValueInfo, getPrimaryKeyFieldName, selectionCount)
    End Function

    ''' <summary>
    '''   Calls the application function.
    ''' </summary>
    ''' <param name="func">The function.</param>
    ''' <param name="configId">The configuration id.</param>
    ''' <param name="queryElements">The query elements.</param>
    ''' <param name="drillDown">The drill down.</param>
    ''' <param name="namedParameters">The named parameters.</param>
    ''' <param name="keyFields">The key fields.</param>
    ''' <param name="senderFields">The sender fields.</param>
    Public Function CallApplicationFunction(func As [Function], configId As String, queryElements As DataSource, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As List(Of KeyFieldValues), senderFields As String(), getFieldValueInfo As GetFieldValueInfosDelegate, getPrimaryKeyFieldName As GetPrimaryKeyFieldNameDelegate, selectionCount As Integer) As Object
      If (func Is Nothing) Then
        Return Nothing
      End If

      ' A zero count is derived: the number of key field sets if a list is given, otherwise the
      ' number of sender fields, otherwise 1. Three key field sets give three selections; a given
      ' but empty list yields 0, which makes BuildVbaCall emit only the first selection.
      If (selectionCount = 0) Then
        selectionCount = If(keyFields IsNot Nothing, keyFields.Count, If(senderFields IsNot Nothing, senderFields.Count(), 1))
      End If

      Dim functionCall As String = GetFunctionCall(func, selectionCount, configId, queryElements, drillDown, namedParameters, keyFields, senderFields, getFieldValueInfo, getPrimaryKeyFieldName)
      ' An empty string comes back when the function has no call, or after an in-place drilldown
      ' was already carried out; neither is sent to the host.
      If String.IsNullOrEmpty(functionCall) Then
        Return Nothing
      End If
      ' The function itself is passed on as the sender.
      Return CallApplicationFunction(functionCall, func)
    End Function

    ''' <summary>
    '''   Calls the application function for drag/drop part
    ''' </summary>
    ''' <param name="func">The function.</param>
    ''' <param name="configId">The configuration id.</param>
    ''' <param name="queryElements">The query elements.</param>
    ''' <param name="keyFields">The key fields.</param>
    ''' <param name="senderFields">The sender fields.</param>
    Public Function CallApplicationFunctionDragDrop(func As [Function], configId As String, queryElements As DataSource, keyFields As List(Of KeyFieldValues), senderFields As IEnumerable(Of String())) As Object
      If (func Is Nothing) Then
        Return Nothing
      End If
      ' Selection count is the number of sender field arrays, or 1 when senderFields is Nothing.
      Dim selectionCount As Integer = If(senderFields IsNot Nothing, senderFields.Count(), If(senderFields IsNot Nothing, senderFields.Count(), 1))
      ' queryElements must not be Nothing because its drilldown and named parameters are read
      ' here; handleDragDrop True makes every selection reuse the first key field set while the
      ' sender fields vary per selection.
      Dim functionCall As String = BuildVbaCall(func, selectionCount, configId, queryElements, queryElements.Drilldown, queryElements.NamedParameters, keyFields, senderFields, True, Nothing, Nothing)
      If String.IsNullOrEmpty(functionCall) Then
        Return Nothing
      End If
      Return CallApplicationFunction(functionCall, func)
    End Function

    ''' <summary>
    '''   Calls the application function.
    ''' </summary>
    ''' <param name="functionCall">The function call.</param>
    ''' <param name="sender">The sender.</param>
    Public Function CallApplicationFunction(functionCall As String, sender As Object) As Object
      If (functionCall Is Nothing) Then
        Throw New ArgumentNullException("functionCall")
      End If

      If (_host Is Nothing) Then
        Return Nothing
      End If

      ' Every call string sent through this overload is written to the verbose trace log before
      ' execution.
      TraceLog.Logger.LogVerbose(functionCall)

      Return _host.CallApplicationFunction(functionCall, sender)
    End Function

    ''' <summary>
    ''' Builds drag data for a part: for each function of type DragDrop and each key field set, one
    ''' PartDragContract named after the function with up to six sender fields. Two drag-drop
    ''' functions and three key field sets give six contracts, grouped by function. Returns Nothing
    ''' when there is no function set, it is empty, or none of its functions is a drag-drop call.
    ''' </summary>
    Public Function GetDragData(functionSet As FunctionSet, configId As String, queryElements As DataSource, keyFields As List(Of KeyFieldValues)) As PartDragData
      Dim dragData As PartDragData

      If (functionSet Is Nothing) OrElse (functionSet.Functions.Count <= 0) Then
        Return Nothing
      End If

      ' The query is deferred, so Count and the loop below each evaluate the filter over the
      ' function set.
      Dim funcs = From f In functionSet.Functions
                  Where (f.FunctionCall IsNot Nothing AndAlso f.FunctionCall.Type = FunctionCallType.DragDrop)
      If (funcs.Count <= 0) Then
        Return Nothing
      End If
      dragData = New PartDragData

      For Each func As [Function] In funcs
        ' keyFields and queryElements must not be Nothing once a drag-drop function exists.
        For idx As Integer = 0 To keyFields.Count - 1
          Dim dragContract As New PartDragContract(func.Name)
          ' Sender slots 1 to 6 match FunctionCallParameter1 to FunctionCallParameter6, each
          ' resolved against the current key field set.
          For ix As Integer = 1 To 6
            SetSenderField(ix, dragContract, func, configId, queryElements, queryElements.Drilldown, queryElements.NamedParameters, keyFields.Item(idx))
          Next

          ' RefreshAutomatically is only ever set to True here, so the flag is on when any
          ' drag-drop function asks for it and later functions cannot clear it.
          If func.FunctionCall.RefreshAutomatically Then
            dragData.RefreshAutomatically = func.FunctionCall.RefreshAutomatically
          End If

          dragData.Add(dragContract)
        Next
      Next

      Return dragData
    End Function


    ''' <summary>
    ''' Fills one sender slot of the contract from the function parameter with the same index;
    ''' out-of-range indexes, missing arguments and empty parameters leave the slot untouched.
    ''' </summary>
    Private Sub SetSenderField(index As Integer, contract As PartDragContract, func As [Function], configId As String, queryElements As DataSource, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As KeyFieldValues)
      If (index < 1) OrElse (index > 6) OrElse (contract Is Nothing) OrElse (func Is Nothing) Then
        Return
      End If

      ' The parameter is looked up by name, FunctionCallParameter followed by the index, so index
      ' 3 reads FunctionCallParameter3.
      Dim senderField As String = func.GetValue(Of String)("FunctionCallParameter" & index)
      If (String.IsNullOrEmpty(senderField)) Then
        Return
      End If

      ' Resolved without sender fields or callbacks at row 1, so only the part id, drilldown keys,
      ' named parameters and the given key field set fill placeholders.
      senderField = ReplacePlaceholders(senderField, configId, drillDown, namedParameters, keyFields, Nothing, Nothing, Nothing, 1)

      contract.SetSenderField(index, senderField)
    End Sub

    ''' <summary>
    '''   Replaces the placeholders.
    ''' </summary>
    ''' <param name="functionCall">The function call.</param>
    ''' <param name="drillDown">The drill down information.</param>
    ''' <param name="senderFields">The sender fields.</param>
    ''' <param name="fieldValueCallback">The callback to get the field value.</param>
    ''' <param name="primaryKeyFieldNameCallback">The callback to get the primary key field name.</param>
    ''' <returns></returns>
    Private Function ReplacePlaceholders(functionCall As String, partId As String, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As KeyFieldValues, senderFields As String(), fieldValueCallback As GetFieldValueInfosDelegate, primaryKeyFieldNameCallback As GetPrimaryKeyFieldNameDelegate, rowIndex As Integer) As String
      ' Nothing or empty input gives String.Empty without running any resolver.
      If (String.IsNullOrEmpty(functionCall)) Then
        Return String.Empty
      End If

      ' Placeholders are resolved in a fixed order: part id, parent keys from the drilldown, named
      ' parameters, key fields, field values, then sender fields. Each resolver updates
      ' functionCall in place, which is why nothing is assigned and the same variable is returned.
      PlaceholderResolution.Resolve("$[PartGuid]", partId.FormatDoubleQuoted(), functionCall)
      If (drillDown IsNot Nothing) AndAlso (drillDown IsNot Nothing) Then
        ' Parent keys come from the drilldown's Keys and are formatted for a VBA call.
        PlaceholderResolution.ResolveParentKeyFields(drillDown.Keys, PlaceholderResolution.ResolutionMode.VbaCall, functionCall)
      End If

      If (namedParameters IsNot Nothing) Then
        PlaceholderResolution.ResolveParameters(namedParameters, PlaceholderResolution.ResolutionMode.VbaCall, functionCall)
      End If

      ' A non-empty key field set takes precedence; otherwise key placeholders are filled through
      ' the callbacks for the given 1-based row, so the callbacks matter for key fields only in
      ' selections without their own key set.
      If (keyFields IsNot Nothing) AndAlso (keyFields.Count > 0) Then
        PlaceholderResolution.ResolveKeyFields(keyFields, PlaceholderResolution.ResolutionMode.VbaCall, functionCall)
      Else
        PlaceholderResolution.ResolveKeyFields(fieldValueCallback, primaryKeyFieldNameCallback, PlaceholderResolution.ResolutionMode.VbaCall, rowIndex, functionCall)
      End If
      ' Field values are always resolved through the callback for the given row, whether or not a
      ' key field set was supplied.
      PlaceholderResolution.ResolveFieldValues(fieldValueCallback, PlaceholderResolution.ResolutionMode.VbaCall, rowIndex, functionCall)
      PlaceholderResolution.ResolveSenderFields(senderFields, functionCall)

      Return functionCall
    End Function

    ''' <summary>
    '''   Gets the string representation of by type formatted value.
    ''' </summary>
    ''' <param name="type">The type.</param>
    ''' <param name="value">The value.</param>
    ''' <returns>Formatted value.</returns>
    Private Function GetTypedValue(type As DataTypeSimple, value As Object) As String
      ' Converts a value to call text by its simple data type; Nothing gives String.Empty.
      If (value Is Nothing) Then
        Return String.Empty
      End If

      Dim typedValue As String

      Select Case type
        Case DataTypeSimple.Boolean
          ' Booleans become -1 and 0, the numeric values VBA uses for True and False.
          typedValue = If(CBool(value), "-1", "0")

        Case DataTypeSimple.DateTime
          ' DateTime uses the current culture's default ToString, unlike Decimal below.
          typedValue = value.ToString()

        Case DataTypeSimple.Decimal
          ' Invariant culture keeps the decimal separator a period, so 1234.5 stays 1234.5
          ' whatever the regional settings.
          typedValue = CDec(value).ToString(CultureInfo.InvariantCulture)

        Case DataTypeSimple.Undefined
          typedValue = value.ToString()

        Case DataTypeSimple.[String]
          typedValue = CStr(value)

        Case Else
          ' Unknown types fall back to CStr and log a warning that a parameter may not have been
          ' replaced.
          typedValue = CStr(value)
          TraceLog.Logger.Warning("Unbekannter Datentyp. Möglicherweise wurde ein Parameter nicht ersetzt.")
      End Select

      Return typedValue
    End Function

    ''' <summary>
    '''   Builds the VBA call.
    ''' </summary>
    ''' <param name="func">The function.</param>
    ''' <param name="drillDown">The drill down.</param>
    ''' <param name="senderFields">The sender fields.</param>
    ''' <returns></returns>
    Public Function BuildVbaCall(func As [Function], selectionCount As Integer, configId As String, queryElements As DataSource, drillDown As DrilldownParameter, namedParameters As NamedParameters, keyFields As List(Of KeyFieldValues), senderFields As IEnumerable(Of String()), handleDragDrop As Boolean, getFieldValueInfoCallback As GetFieldValueInfosDelegate, getPrimaryKeyFieldNameCallback As GetPrimaryKeyFieldNameDelegate) As String
      ' Builds FunctionCall.VbaCall followed by the comma-joined function parameters in
      ' parentheses, with placeholders resolved per selection; func.FunctionCall must not be
      ' Nothing. With no parameters the result is the bare name with empty parentheses.
      If (func Is Nothing) Then
        Return String.Empty
      End If

      Dim fctCall As New StringBuilder(func.FunctionCall.VbaCall)
      Dim parameter As String = GetVbaCallParameters(func.FunctionCallParameter1, func.FunctionCallParameter2, func.FunctionCallParameter3, func.FunctionCallParameter4, func.FunctionCallParameter5, func.FunctionCallParameter6)

      fctCall.Append("(")
      If Not String.IsNullOrEmpty(parameter) Then
        ' With multi-select, every selection's resolved parameters go into one quoted string
        ' separated by semicolons; three selections resolving to A, B and C give the argument
        ' "A;B;C". Without it only the first selection is used and the text is inserted unquoted.
        If func.IsMultiselectSupported Then
          fctCall.Append(SingleQuotation)
          fctCall.Append(ReplacePlaceholders(parameter, configId, drillDown, namedParameters, If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing), If(senderFields IsNot Nothing, If(senderFields.Count() > 0, senderFields.ElementAtOrDefault(0), Nothing), Nothing), getFieldValueInfoCallback, getPrimaryKeyFieldNameCallback, 1).Replace(SingleQuotation, DoubleQuotation))
          ' Selections 2 to selectionCount are appended after the first; row indexes passed on are
          ' 1-based (idx + 1), and a count of 0 or 1 adds nothing here.
          For idx As Integer = 1 To selectionCount - 1
            fctCall.Append(";")
            Dim keySets As KeyFieldValues
            ' In drag and drop every selection reuses the first key field set; otherwise selection
            ' idx uses key set idx, or Nothing when there are fewer sets than selections, which
            ' sends key resolution to the callbacks.
            If handleDragDrop Then
              keySets = If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing)
            Else
              keySets = If(keyFields IsNot Nothing, If(keyFields.Count > idx, keyFields.Item(idx), Nothing), Nothing)
            End If


            ' Gives Nothing when senderFields holds fewer arrays than there are selections; Count
            ' and ElementAtOrDefault enumerate the sequence again for every selection.
            Dim senderFieldSet As String() = If(senderFields IsNot Nothing, If(senderFields.Count > idx, senderFields.ElementAtOrDefault(idx), Nothing), Nothing)
            ' Embedded quotes are doubled, so a resolved value "x" becomes ""x"" and cannot close
            ' the surrounding quoted argument early.
            fctCall.Append(ReplacePlaceholders(parameter, configId, drillDown, namedParameters, keySets, senderFieldSet, getFieldValueInfoCallback, getPrimaryKeyFieldNameCallback, idx + 1).Replace(SingleQuotation, DoubleQuotation))
          Next
          fctCall.Append(SingleQuotation)
        Else
          fctCall.Append(ReplacePlaceholders(parameter, configId, drillDown, namedParameters, If(keyFields IsNot Nothing, If(keyFields.Count > 0, keyFields.Item(0), Nothing), Nothing), If(senderFields IsNot Nothing, If(senderFields.Count() > 0, senderFields.ElementAtOrDefault(0), Nothing), Nothing), getFieldValueInfoCallback, getPrimaryKeyFieldNameCallback, 1))
        End If
      End If
      fctCall.Append(")")
      Return fctCall.ToString()
    End Function

    ''' <summary>
    '''   Builds the VBA call for pivot dialog interaction
    ''' </summary>
    ''' <param name="dialogName">Name of dialog.</param>
    ''' <param name="parameters">The application parameters.</param>
    ''' <returns>
    '''   The string representation of the VBA call.
    ''' </returns>
    Public Function BuildPivotVbaCall(dialogName As String, parameters As NamedParameters) As String
      ' Produces gnFrmOpenDialogParameter("dialog","...","..."): the second argument lists
      ' parameters whose name starts with $ as name:=value, the third lists the others as
      ' ParameterN, ParameterNValue and ParameterNType entries, all separated by semicolons.
      ' dialogName and values are inserted as given, without doubling quotes.
      Dim pivotCall = New StringBuilder("gnFrmOpenDialogParameter")
      pivotCall.Append("(")
      pivotCall.Append(SingleQuotation)
      pivotCall.Append(dialogName)
      pivotCall.Append(SingleQuotation)
      pivotCall.Append(",")

      ' When parameters is Nothing both lists are omitted and the call ends right after the comma
      ' that follows the dialog name.
      If (parameters IsNot Nothing) Then
        pivotCall.Append(SingleQuotation)
        For Each p As NamedParameter In parameters.Where(Function(f) f.Name.StartsWith("$", StringComparison.OrdinalIgnoreCase))
          pivotCall.Append(p.Name)
          pivotCall.Append(":=")
          pivotCall.Append(p.Value)
          pivotCall.Append(";")
        Next
        ' Drops the separator after the last entry; with no matching parameters the last character
        ' is the opening quote, so nothing is removed and the argument is an empty quoted string.
        If (pivotCall.Chars(pivotCall.Length - 1) = ";"c) Then
          pivotCall.Remove(pivotCall.Length - 1, 1)
        End If
        pivotCall.Append(SingleQuotation)
        pivotCall.Append(",")

        pivotCall.Append(SingleQuotation)
        ' Numbering restarts at 1 for the non-$ parameters and counts only those.
        Dim count As Integer = 1
        For Each p As NamedParameter In parameters.Where(Function(f) Not f.Name.StartsWith("$", StringComparison.OrdinalIgnoreCase))
          pivotCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture))
          pivotCall.Append(":=")
          pivotCall.Append(p.Name)
          pivotCall.Append(";")
          pivotCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture) + "Value")
          pivotCall.Append(":=")
          pivotCall.Append(p.Value)
          pivotCall.Append(";")
          pivotCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture) + "Type")
          pivotCall.Append(":=")
          pivotCall.Append(p.DataType.ToString())
          pivotCall.Append(";")
          count += 1
        Next
        If (pivotCall.Chars(pivotCall.Length - 1) = ";"c) Then
          pivotCall.Remove(pivotCall.Length - 1, 1)
        End If
        pivotCall.Append(SingleQuotation)
      End If
      pivotCall.Append(")")
      Return pivotCall.ToString()
    End Function

    ''' <summary>
    '''   Builds the VBA call.
    ''' </summary>
    ''' <param name="functionName">The function name.</param>
    ''' <param name="parameters">The application parameters.</param>
    ''' <returns>
    '''   The string representation of the VBA call.
    ''' </returns>
    Public Function BuildVbaCall(functionName As String, parameters As NamedParameters) As String
      ' Encodes every parameter as a ParameterN, ParameterNValue, ParameterNType triple in one
      ' quoted argument; one parameter Region with value North whose type text is String gives
      ' Name("Parameter1:=Region;Parameter1Value:=North;Parameter1Type:=String"). Nothing
      ' parameters give Name().
      Dim fctCall As New StringBuilder(functionName)
      fctCall.Append("(")

      If (parameters IsNot Nothing) Then
        fctCall.Append(SingleQuotation)
        Dim count As Integer = 1
        For Each p As NamedParameter In parameters
          fctCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture))
          fctCall.Append(":=")
          fctCall.Append(p.Name)
          fctCall.Append(";")
          fctCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture) + "Value")
          fctCall.Append(":=")
          fctCall.Append(p.Value)
          fctCall.Append(";")
          fctCall.Append("Parameter" + count.ToString(CultureInfo.InvariantCulture) + "Type")
          fctCall.Append(":=")
          fctCall.Append(p.DataType.ToString())
          fctCall.Append(";")
          count += 1
        Next
        ' Removes the trailing semicolon only when at least one parameter was written; an empty
        ' collection yields an empty quoted string.
        If (parameters.Count > 0) Then
          fctCall.Remove(fctCall.Length - 1, 1)
        End If
        fctCall.Append(SingleQuotation)
      End If

      fctCall.Append(")")
      Return fctCall.ToString()
    End Function

    ''' <summary>
    '''   Builds the VBA call.
    ''' </summary>
    ''' <param name="link">The link.</param>
    ''' <returns>The call.</returns>
    Public Function BuildVbaCall(link As LinkPartLink) As String
      If (link Is Nothing) Then
        Return String.Empty
      End If

      ' Link parameters are joined and inserted as they are, with no placeholder resolution or
      ' quoting; link.FunctionCall must not be Nothing.
      Dim fctCall = New StringBuilder(link.FunctionCall.VbaCall)

      fctCall.Append("(")
      fctCall.Append(GetVbaCallParameters(link.FunctionCallParameter1, link.FunctionCallParameter2, link.FunctionCallParameter3, link.FunctionCallParameter4, link.FunctionCallParameter5, link.FunctionCallParameter6))
      fctCall.Append(")")

      Return fctCall.ToString()
    End Function

    ''' <summary>
    ''' Joins the parameters with commas in order and stops at the first empty one, so later
    ''' parameters are dropped even if set: a, empty, c gives just a. An empty first parameter gives
    ''' String.Empty.
    ''' </summary>
    Private Function GetVbaCallParameters(p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String) As String
      Dim parameter As New StringBuilder()

      If Not String.IsNullOrEmpty(p1) Then
        parameter.Append(p1)
        If Not String.IsNullOrEmpty(p2) Then
          parameter.Append(",")
          parameter.Append(p2)
          If Not String.IsNullOrEmpty(p3) Then
            parameter.Append(",")
            parameter.Append(p3)
            If Not String.IsNullOrEmpty(p4) Then
              parameter.Append(",")
              parameter.Append(p4)
              If Not String.IsNullOrEmpty(p5) Then
                parameter.Append(",")
                parameter.Append(p5)
                If Not String.IsNullOrEmpty(p6) Then
                  parameter.Append(",")
                  parameter.Append(p6)
                End If
              End If
            End If
          End If
        End If
      End If

      Return parameter.ToString()
    End Function

    ''' <summary>
    '''   Gets the drill down call.
    ''' </summary>
    ''' <param name="func">The function.</param>
    ''' <returns>The call.</returns>
    Public Function GetDrilldownCall(func As [Function]) As String
      If (func Is Nothing) Then
        Return String.Empty
      End If

      ' The host's drilldown format gets the child part name double-quoted as argument {0}.
      Return String.Format(CultureInfo.InvariantCulture, _host.GetDrilldownCallFormat(), func.ChildPartFullName.FormatDoubleQuoted())
    End Function

    ''' <summary>
    '''   Gets the drill down call.
    ''' </summary>
    ''' <param name="link">The link.</param>
    ''' <returns>The call.</returns>
    Public Function GetDrilldownCall(link As LinkPartLink) As String
      If (link Is Nothing) Then
        Return String.Empty
      End If

      ' Same format as the Function overload, built from the link's child part name.
      Return String.Format(CultureInfo.InvariantCulture, _host.GetDrilldownCallFormat(), link.ChildPartFullName.FormatDoubleQuoted())
    End Function

#End Region

  End Class
End Namespace
