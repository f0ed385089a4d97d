' Answers macro-interpreter callbacks for a list-style navigation part. Handle works in two
' passes. First it reads the field name from the callback's parameter object, expands "*" into one
' recursive call per column, and routes "$CurrentLevel", "$NavigationPart" or an empty name to the
' controlCallback delegate. Then it looks up the column case-insensitively and reads or writes its
' value on the selected row(s), on all rows or on one row chosen by position. ForceMetadata
' rewrites a value name into the "$Metadata." form and hands it to HandleMetadata, which reads or
' writes one property of the part container or of a named field container.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports System.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Collections.ObjectModel
Imports System

Namespace PartControls
  Friend Class NavigationPartMacroCallbackHandler
    ''' <summary>
    ''' Compared ignoring case; its value is answered by controlCallback under the key
    ''' "currentlevel" rather than by a column.
    ''' </summary>
    Private Const CurrentLevelName As String = "$CurrentLevel"

    ''' <summary>
    ''' controlCallback is called as (False, key, Nothing) to read a part-level state and as (True,
    ''' key, value) to write one. index chooses the rows: -2 touches no row, -1 the selection, 0
    ''' every row, and 1 or more a one-based row position.
    ''' </summary>
    Public Shared Sub Handle(ByVal controlCallback As Func(Of Boolean, String, Object, Object), ByVal columns As ObservableCollection(Of ListColumnViewModel), ByVal itemsSource As IList(Of RealTimeData.Common.Row), ByVal isMultiselect As Boolean, ByVal selectedItems As Collections.ObjectModel.Collection(Of RealTimeData.Common.Row), ByVal selectedItem As RealTimeData.Common.Row, ByVal args As RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, ByVal index As Integer)

      If itemsSource Is Nothing Then
        Exit Sub
      End If
      If columns Is Nothing Then
        Exit Sub
      End If
      If args Is Nothing Then
        Exit Sub
      End If

      ' Keys are lower-cased, and lookups below lower-case too, so matching ignores case. Two
      ' columns whose names differ only in case make ToDictionary throw.
      Dim qf As Dictionary(Of String, ListColumnViewModel) = columns.ToDictionary(Of String)(Function(c) c.Name.ToLower())
      Dim f1 As FieldElement
      Dim fieldName As String = Nothing

      ' This first pass only settles fieldName and handles wildcards and part-level names. Cases
      ' that do not exit fall through to the column lookup after End Select.
      Select Case args.Type
        Case MacroInterpreter.CallbackType.Field_GetFieldValue
          If args.GetFieldValueParams Is Nothing Then Exit Sub

          fieldName = args.GetFieldValueParams.PropertyName

          If CurrentLevelName.Equals(fieldName, StringComparison.InvariantCultureIgnoreCase) Then
            args.GetFieldValueParams.Result = controlCallback.Invoke(False, "currentlevel", Nothing)
            ' Stores the constant's spelling back, so a caller's "$currentlevel" comes back as
            ' "$CurrentLevel".
            args.GetFieldValueParams.PropertyName = CurrentLevelName
            Exit Sub
          End If

          ' Wildcard read: each column is queried through recursion with PropertyName set to its
          ' name. List answers are merged into l and the shared ResultList is cleared so the next
          ' column starts empty; single answers are appended as one entry.
          If "*".Equals(fieldName) Then
            Dim l As New Generic.List(Of String)
            If args.GetFieldValueParams.ResultList Is Nothing Then
              ' Created before the loop, so the recursive calls append into it instead of each
              ' allocating a fresh list.
              args.GetFieldValueParams.ResultList = New Generic.List(Of String)
            End If
            For Each c As ListColumnViewModel In columns
              args.GetFieldValueParams.PropertyName = c.Name
              args.GetFieldValueParams.Result = Nothing
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
              If ((args.GetFieldValueParams.ResultList IsNot Nothing) AndAlso (args.GetFieldValueParams.IsValueList)) Then
                l.AddRange(args.GetFieldValueParams.ResultList)
                args.GetFieldValueParams.ResultList.Clear()
              Else
                l.Add(args.GetFieldValueParams.Result)
              End If
            Next

            ' Restore orgin GetFieldValueParams
            args.GetFieldValueParams.PropertyName = "*"
            ' The caller sees "*" again, a value list, and the merged list l in place of the
            ' shared one.
            args.GetFieldValueParams.IsValueList = True
            args.GetFieldValueParams.ResultList = l
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_SetFieldValue
          If args.SetFieldValueParams Is Nothing Then Exit Sub
          fieldName = args.SetFieldValueParams.FieldName

          ' Wildcard write: the same Value is written to every column by recursion, then the name
          ' is put back to "*".
          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.SetFieldValueParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.SetFieldValueParams.FieldName = "*"
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_DelFieldValue
          If args.SetFieldValueParams Is Nothing Then Exit Sub
          ' Clearing Value turns the delete into a write of Nothing. That write runs through the
          ' same branch as Field_SetFieldValue below.
          args.SetFieldValueParams.Value = Nothing
          fieldName = args.SetFieldValueParams.FieldName

          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.SetFieldValueParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.SetFieldValueParams.FieldName = "*"
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_SetFieldActiveState
          If args.SetFieldActiveStateParams Is Nothing Then Exit Sub
          fieldName = args.SetFieldActiveStateParams.FieldName

          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.SetFieldActiveStateParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.SetFieldActiveStateParams.FieldName = "*"
            Exit Sub
          End If

          ' An empty name or "$NavigationPart" addresses the part itself; its active state goes to
          ' controlCallback under "enabled". Without a callback, the name falls through to the
          ' column lookup, where an empty name exits.
          If (String.IsNullOrEmpty(fieldName) Or "$NavigationPart".Equals(fieldName, StringComparison.InvariantCultureIgnoreCase)) AndAlso controlCallback IsNot Nothing Then
            controlCallback.Invoke(True, "enabled", args.SetFieldActiveStateParams.State)
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_GetFieldUiState_Enabled
          If args.GetFieldUiStateParams Is Nothing Then Exit Sub
          fieldName = args.GetFieldUiStateParams.FieldName

          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.GetFieldUiStateParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.GetFieldUiStateParams.FieldName = "*"
            Exit Sub
          End If

          ' Part-level enabled state is read from controlCallback. A column's enabled state is
          ' answered further down from its IsReadOnly flag.
          If (String.IsNullOrEmpty(fieldName) Or "$NavigationPart".Equals(fieldName, StringComparison.InvariantCultureIgnoreCase)) AndAlso controlCallback IsNot Nothing Then
            args.GetFieldUiStateParams.State = controlCallback.Invoke(False, "enabled", Nothing)
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_GetFieldUiState_Visible
          If args.GetFieldUiStateParams Is Nothing Then Exit Sub
          fieldName = args.GetFieldUiStateParams.FieldName

          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.GetFieldUiStateParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.GetFieldUiStateParams.FieldName = "*"
            Exit Sub
          End If

          If (String.IsNullOrEmpty(fieldName) Or "$NavigationPart".Equals(fieldName, StringComparison.InvariantCultureIgnoreCase)) AndAlso controlCallback IsNot Nothing Then
            args.GetFieldUiStateParams.State = controlCallback.Invoke(False, "visible", Nothing)
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.Field_SetFieldVisibilityState
          If args.SetFieldVisibilityStateParams Is Nothing Then Exit Sub
          fieldName = args.SetFieldVisibilityStateParams.FieldName

          If "*".Equals(fieldName) Then
            For Each c As ListColumnViewModel In columns
              args.SetFieldVisibilityStateParams.FieldName = c.Name
              Handle(controlCallback, columns, itemsSource, isMultiselect, selectedItems, selectedItem, args, index)
            Next

            ' Restore orgin FieldName
            args.SetFieldVisibilityStateParams.FieldName = "*"
            Exit Sub
          End If

          ' Part-level visibility is written through controlCallback under "visible"; a column
          ' name instead sets that column's IsVisible below.
          If (String.IsNullOrEmpty(fieldName) Or "$NavigationPart".Equals(fieldName, StringComparison.InvariantCultureIgnoreCase)) AndAlso controlCallback IsNot Nothing Then
            controlCallback.Invoke(True, "visible", args.SetFieldVisibilityStateParams.State)
            Exit Sub
          End If

        Case MacroInterpreter.CallbackType.List_GetItemCount
          If args.GetFieldItemCountParams Is Nothing Then Exit Sub
          If itemsSource Is Nothing Then Exit Sub
          ' fieldName stays Nothing here, so the empty-name check after the Select ends the call
          ' once the count is stored.
          args.GetFieldItemCountParams.Count = itemsSource.Count

        ' Any other callback type is not handled by this part.
        Case Else
          Exit Sub

      End Select

      If String.IsNullOrEmpty(fieldName) Then Exit Sub
      If Not qf.ContainsKey(fieldName.ToLower()) Then Exit Sub

      Dim f As ListColumnViewModel = qf(fieldName.ToLower())
      If f Is Nothing Then Exit Sub

      ' The column's DisplayField gives the key and data type used to read and write each row
      ' container. A column without one is ignored.
      f1 = f.DisplayField
      If f1 Is Nothing Then Exit Sub

      Select Case args.Type
        Case MacroInterpreter.CallbackType.Field_GetFieldValue

          ' The data type is set before the index dispatch, so it is reported even when no row is
          ' found below.
          args.GetFieldValueParams.DataType = Utilities.Conversion.DataTypeExtendedToSimple(f1.DataType)

          Select Case index
            Case -2
              '' Alle Werte
            Case -1
              '' Selektierte Zeile(n)

              args.GetFieldValueParams.IsValueList = isMultiselect


              ' With multi-select, each selected row adds one formatted value to ResultList.
              ' Otherwise only Result is set, from the single selected row.
              If isMultiselect Then

                ' Selektion vars
                If selectedItems Is Nothing Then Exit Sub
                If args.GetFieldValueParams.ResultList Is Nothing Then
                  args.GetFieldValueParams.ResultList = New Generic.List(Of String)
                End If
                For Each selected As Core.Data.DataContainer In selectedItems
                  args.GetFieldValueParams.ResultList.Add(Utilities.Formatting.Format(selected(f1.Name), f1.DataType, False))
                Next

              Else

                'kein MultiSelect aber nur eine Selektion!
                If selectedItem Is Nothing Then Exit Sub
                args.GetFieldValueParams.Result = Utilities.Formatting.Format(selectedItem(f1.Name), f1.DataType, False)

              End If
            ' Every row's value is returned as a list, and Result also carries the selected row's
            ' value when there is one.
            Case 0
              '' Current Value
              args.GetFieldValueParams.IsValueList = True
              If itemsSource Is Nothing Then Exit Sub
              If args.GetFieldValueParams.ResultList Is Nothing Then
                args.GetFieldValueParams.ResultList = New Generic.List(Of String)
              End If
              For Each i As Core.Data.DataContainer In itemsSource
                args.GetFieldValueParams.ResultList.Add(Utilities.Formatting.Format(i(f1.Name), f1.DataType, False))
              Next

              If selectedItem IsNot Nothing Then args.GetFieldValueParams.Result = Utilities.Formatting.Format(selectedItem(f1.Name), f1.DataType, False)
            Case Else
              '' Spezifischen Wert von Index
              If itemsSource Is Nothing Then Exit Sub
              ' One-based: index 3 reads itemsSource.Item(2). An index of 0 or past Count leaves
              ' Result unchanged.
              If index < 1 Or index > itemsSource.Count Then Exit Sub
              args.GetFieldValueParams.IsValueList = False
              args.GetFieldValueParams.Result = Utilities.Formatting.Format(itemsSource.Item(index - 1)(f1.Name), f1.DataType, False)
          End Select

        ' Set and delete share this branch; Value is converted to the column's data type
        ' separately for each row written.
        Case MacroInterpreter.CallbackType.Field_SetFieldValue, MacroInterpreter.CallbackType.Field_DelFieldValue
          Select Case index
            Case -2
              '' Alle Werte
            Case -1
              '' Selektierte Zeile(n)
              If isMultiselect Then

                ' Selektion vars
                If selectedItems Is Nothing Then Exit Sub

                For Each selected As Core.Data.DataContainer In selectedItems
                  selected(f1.Name) = Utilities.Conversion.Convert(args.SetFieldValueParams.Value, f1.DataType, False)
                Next

              Else

                'kein MultiSelect aber nur eine Selektion!
                If selectedItem Is Nothing Then Exit Sub
                selectedItem(f1.Name) = Utilities.Conversion.Convert(args.SetFieldValueParams.Value, f1.DataType, False)

              End If
            Case 0
              '' Current Value
              If itemsSource Is Nothing Then Exit Sub
              For Each i As Core.Data.DataContainer In itemsSource
                i(f1.Name) = Utilities.Conversion.Convert(args.SetFieldValueParams.Value, f1.DataType, False)
              Next

              If args.GetFieldValueParams IsNot Nothing Then args.GetFieldValueParams.Result = Utilities.Formatting.Format(selectedItem(f1.Name), f1.DataType, False)
            Case Else
              '' Spezifischen Wert von Index
              If itemsSource Is Nothing Then Exit Sub
              If index < 1 Or index > itemsSource.Count Then Exit Sub
              itemsSource.Item(index - 1)(f1.Name) = Utilities.Conversion.Convert(args.SetFieldValueParams.Value, f1.DataType, False)
          End Select

        ' A column reports enabled as the inverse of its IsReadOnly flag.
        Case MacroInterpreter.CallbackType.Field_GetFieldUiState_Enabled
          args.GetFieldUiStateParams.State = Not f.IsReadOnly

        Case MacroInterpreter.CallbackType.Field_GetFieldUiState_Visible
          args.GetFieldUiStateParams.State = f.IsVisible

        Case MacroInterpreter.CallbackType.Field_SetFieldVisibilityState
          f.IsVisible = args.SetFieldVisibilityStateParams.State

      End Select

    End Sub

    ''' <summary>
    ''' Handles only value reads and writes, prefixing "$Metadata." unless the name already starts
    ''' with it. For example "$Part.Color" becomes "$Metadata.$Part.Color", while a bare "Color"
    ''' becomes "$Metadata.Color", which HandleMetadata rejects because it has only two segments.
    ''' The rewritten name stays in args after the call.
    ''' </summary>
    Public Shared Sub ForceMetadata(ByVal args As RealTimeData.Common.MacroInterpreter.MacroCallbackArgs,
                                    ByVal part As Core.Data.DataContainer, ByVal fields As Core.Data.DataContainerSet)
      Select Case args.Type
        Case MacroInterpreter.CallbackType.Field_GetFieldValue
          If (args.GetFieldValueParams Is Nothing) OrElse
             (String.IsNullOrEmpty(args.GetFieldValueParams.PropertyName)) Then
            Exit Sub
          End If

          If Not args.GetFieldValueParams.PropertyName.StartsWith("$Metadata", StringComparison.InvariantCultureIgnoreCase) Then
            args.GetFieldValueParams.PropertyName = "$Metadata." & args.GetFieldValueParams.PropertyName
          End If

        Case MacroInterpreter.CallbackType.Field_SetFieldValue
          If (args.SetFieldValueParams Is Nothing) OrElse
             (String.IsNullOrEmpty(args.SetFieldValueParams.FieldName)) Then
            Exit Sub
          End If

          If Not args.SetFieldValueParams.FieldName.StartsWith("$Metadata", StringComparison.InvariantCultureIgnoreCase) Then
            args.SetFieldValueParams.FieldName = "$Metadata." & args.SetFieldValueParams.FieldName
          End If

        Case Else
          Exit Sub
      End Select

      NavigationPartMacroCallbackHandler.HandleMetadata(args, part, fields)
    End Sub
    ' ReSharper disable once FunctionTooLong
    Public Shared Function HandleMetadata(ByVal args As RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, ByVal part As Core.Data.DataContainer, ByVal fields As Core.Data.DataContainerSet) As Boolean
      If part Is Nothing Then Return False
      Const metaName As String = "$Metadata"

      ' Query
      Dim isQueryMetadata As Boolean =
          (args.Type = MacroInterpreter.CallbackType.Field_GetFieldValue) AndAlso
          (args.GetFieldValueParams IsNot Nothing) AndAlso
          (Not String.IsNullOrEmpty(args.GetFieldValueParams.PropertyName)) AndAlso
          (args.GetFieldValueParams.PropertyName.StartsWith(metaName, StringComparison.InvariantCultureIgnoreCase))
      Dim isSetMetadata As Boolean =
          (args.Type = MacroInterpreter.CallbackType.Field_SetFieldValue) AndAlso
          (args.SetFieldValueParams IsNot Nothing) AndAlso
          (Not String.IsNullOrEmpty(args.SetFieldValueParams.FieldName)) AndAlso
          (args.SetFieldValueParams.FieldName.StartsWith(metaName, StringComparison.InvariantCultureIgnoreCase))

      Dim ss As String()
      If isQueryMetadata Then
        ' Split on every dot, so a property or field name that itself contains a dot can't be
        ' addressed.
        ss = Split(args.GetFieldValueParams.PropertyName, ".")
      ElseIf isSetMetadata Then
        ss = Split(args.SetFieldValueParams.FieldName, ".")
      Else
        Return False
      End If

      ' Exactly three non-empty segments are required: "$Metadata", a target, and a property.
      If ss.Length <> 3 Then Return False
      If Not String.Equals("$Metadata", ss(0), StringComparison.InvariantCultureIgnoreCase) Then Return False
      For i As Integer = 0 To 2
        If String.IsNullOrEmpty(ss(i)) Then Return False
      Next

      Dim fieldName As String = Nothing
      Dim fieldProp As String = Nothing

      ' The middle segment chooses the target: "$Part" means the part container, and
      ' "$Fields(name)" means a field container looked up in fields.
      If String.Equals("$Part", ss(1), StringComparison.InvariantCultureIgnoreCase) Then
        fieldProp = ss(2)
      ElseIf ss(1).StartsWith("$Fields", StringComparison.InvariantCultureIgnoreCase) Then
        ' The name lies between the first "(" and the first ")". For "$Fields(Price)", b = 7 and e
        ' = 13, so Substring(8, 5) gives "Price". "$Fields()" yields an empty name and so
        ' addresses the part. A ")" before the "(" gives a negative length and Substring throws.
        Dim b As Integer = ss(1).IndexOf("(", StringComparison.Ordinal)
        Dim e As Integer = ss(1).IndexOf(")", StringComparison.Ordinal)
        If (b < 0) Or (e < 0) Then Return False
        fieldName = ss(1).Substring(b + 1, e - b - 1)
        fieldProp = ss(2)
      Else
        Return False
      End If

      If isQueryMetadata Then
        ' Query Case (Query Metadata Values)
        Dim v As Object
        If Not String.IsNullOrEmpty(fieldName) Then
          ' A field target needs the fields set and a match by that name; otherwise the call
          ' returns False.
          If fields Is Nothing Then Return False
          Dim f As Core.Data.DataContainer = fields.TryGetItem(fieldName)
          If f Is Nothing Then Return False
          v = f(fieldProp)
        Else
          v = part(fieldProp)
        End If

        ' Nothing is returned as is. Any other value gets a simple data type derived from its
        ' runtime type and is formatted with that type.
        If v Is Nothing Then
          args.GetFieldValueParams.Result = Nothing
        Else
          Dim t As Type = v.GetType()
          args.GetFieldValueParams.DataType = Utilities.Conversion.DataTypeSimpleFromSystem(t)
          args.GetFieldValueParams.Result = Utilities.Formatting.Format(v, args.GetFieldValueParams.DataType, False)
        End If

      ElseIf isSetMetadata Then
        ' Set Case (Set Metadata Values)
        Dim v As Object = Utilities.Conversion.Convert(args.SetFieldValueParams.Value, args.SetFieldValueParams.DataType, False)
        ' The value was converted using the caller's DataType before the target was resolved, so a
        ' conversion failure surfaces even when the target is missing.
        If Not String.IsNullOrEmpty(fieldName) Then
          If fields Is Nothing Then Return False
          Dim f As Core.Data.DataContainer = fields.TryGetItem(fieldName)
          If f Is Nothing Then Return False

          f(fieldProp) = v
        Else
          part(fieldProp) = v
        End If
      Else
        Return False
      End If


      Return True
    End Function

  End Class


End Namespace
