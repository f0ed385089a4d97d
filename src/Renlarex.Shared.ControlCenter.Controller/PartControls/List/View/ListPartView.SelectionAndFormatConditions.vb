' Configures a DevExpress list grid: how rows are selected and how fields get traffic-light
' formatting from the view model's metadata. InitSelectionMode chooses multiselect and navigation
' from the metadata functions, the edit parent and an optional search-handler presenter.
' InitSelectedItemsBindings then ties the grid's SelectedItems two-way to the view model.
' InitFormatConditions first clears the conditions it marks Fixed, then, for each eligible field,
' runs BuildConditionExpressions, BuildFormat and ApplyFormatCondition to add up to three
' conditions, in the order green, yellow, red. Every method logs and swallows its own exceptions,
' so a bad field leaves the grid partly formatted instead of failing.
Imports System.Windows.Data
Imports System.Windows.Media
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Messages
Imports Renlarex.Core.Notification
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Export.DataSources
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Infrastructure.Commands
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.ReportViewerControl
Imports Renlarex.Shared.SData.Client
Imports Renlarex.Shared.Tools.HtmlToXamlConverter
Imports DevExpress.Xpf.Core.ConditionalFormatting
Imports DevExpress.Xpf.Core
Imports DevExpress.Data.Filtering
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.ViewModel

Namespace PartControls.List.View

    Partial Friend Class ListPartView
        Inherits System.Windows.Controls.UserControl

#Region "Multiselect"

        ''' <summary>
        ''' Works out the selection mode and navigation style in local variables and writes them to
        ''' the grid only at the end. If there is no ViewModel, the grid falls back to single
        ''' selection, row navigation and no checkbox column.
        ''' </summary>
        Private Sub InitSelectionMode()

            Try

                Dim navigationStyle As GridViewNavigationStyle = GridViewNavigationStyle.Row
                Dim selectMode As MultiSelectMode = MultiSelectMode.None

                ' IsMultiselect is reset before it is recomputed, so calling this again after the
                ' metadata changes cannot leave a stale true.
                If ViewModel IsNot Nothing Then

                    ' --------------------------------------------------------------------------------------------------------------------------------

                    ViewModel.IsMultiselect = False
                    selectMode = MultiSelectMode.None

                    If ViewModel.Metadata IsNot Nothing AndAlso ViewModel.Metadata.FunctionSet IsNot Nothing _
                        AndAlso ViewModel.Metadata.FunctionSet.Functions IsNot Nothing AndAlso ViewModel.Metadata.FunctionSet.Functions.Count > 0 Then

                        ' One function with IsMultiselectSupported is enough to switch on
                        ' multiselect; later functions cannot switch it off again.
                        For Each function_ As [Function] In ViewModel.Metadata.FunctionSet.Functions

                            If function_.IsMultiselectSupported Then
                                ViewModel.IsMultiselect = True
                                selectMode = MultiSelectMode.Row
                            End If
                        Next
                    End If

                    ' --------------------------------------------------------------------------------------------------------------------------------

                    If ViewModel.HasDataEditParent AndAlso ViewModel.IsEditingAllowed Then navigationStyle = GridViewNavigationStyle.Cell

                    ' A presenter that is a data search handler inside a search parent can also
                    ' force multiselect, even when no metadata function supports it.
                    Dim dataSearchHandler As IDataSearchHandler = TryCast(ViewModel.Presenter, IDataSearchHandler)

                    If dataSearchHandler IsNot Nothing AndAlso dataSearchHandler.HasDataSearchParent AndAlso dataSearchHandler.IsMultiSelect Then
                        ViewModel.IsMultiselect = True
                        selectMode = MultiSelectMode.Row
                    End If
                End If

                ' Multiselect
                ListGridControl.SelectionMode = selectMode

                ' Select checkbox column
                ListTableView.ShowCheckBoxSelectorColumn = ViewModel IsNot Nothing AndAlso ViewModel.IsMultiselect

                ' Cell navigation is used only when the list sits under a data-edit parent that
                ' allows editing; otherwise whole rows are navigated.
                ListTableView.NavigationStyle = navigationStyle

                ' With this set to False, a click outside the checkbox selector column does not
                ' keep the current checkbox selection.
                ListTableView.RetainSelectionOnClickOutsideCheckBoxSelector = False

            Catch ex As Exception

                ' Any failure is only logged, so the grid keeps whatever selection settings were
                ' already applied before the exception.
                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        ''' <summary>
        ''' Verbindet die Selektion mit dem ViewModel.
        ''' </summary>
        Private Sub InitSelectedItemsBindings()

            ' Without a ViewModel there is nothing to bind to, so the method leaves the existing
            ' binding in place and only logs a warning.
            If ViewModel Is Nothing Then
                TraceLog.Logger.LogWarning("Failed to init select items binding due to a missing viewmodel.")
                Return
            End If

            ' Altes Binding aufheben
            ClearSelectedItemsBindings()

            ' The binding has no explicit source, so the path SelectedItemsInternal is resolved
            ' against the grid's DataContext.
            Dim itemSelectedBinding = New Binding("SelectedItemsInternal")
            itemSelectedBinding.Mode = BindingMode.TwoWay

            ' TwoWay lets selection changes in the grid reach the view model, and lets the view
            ' model set the grid's selection.
            BindingOperations.SetBinding(ListGridControl, GridControl.SelectedItemsProperty, itemSelectedBinding)

        End Sub

        ''' <summary>
        ''' Löst das Binding
        ''' </summary>
        Private Sub ClearSelectedItemsBindings()
            ' Removes only the SelectedItems binding; the grid's current selection values are left
            ' as they are.
            BindingOperations.ClearBinding(ListGridControl, GridControl.SelectedItemsProperty)
        End Sub

#End Region

#Region "TrafficLight (Ampel)"

        ''' <summary>
        ''' Bereitet das Ampelkonzept auf.
        ''' </summary>
        Private Sub InitFormatConditions()

            Try

                ' Die bisher gesetzten FormatConditions entfernen
                RemoveFormatConditions()

                ' The fixed conditions are removed before this check, so a list under a data-edit
                ' parent ends up with no traffic-light formatting at all.
                If ViewModel Is Nothing OrElse ViewModel.HasDataEditParent Then Return
                ' Missing or empty field metadata is treated as nothing to format, not as an
                ' error.
                If ViewModel.Metadata Is Nothing OrElse ViewModel.Metadata.Fields Is Nothing OrElse ViewModel.Metadata.Fields.Count <= 0 Then Return

                For Each field As FieldElement In ViewModel.Metadata.Fields

                    ' Fields whose traffic-light type is None or NotAvailable are skipped, so
                    ' BuildFormat never receives them from this path.
                    If field.TrafficLight = Enumerations.TrafficLightType.NotAvailable OrElse _
                        field.TrafficLight = Enumerations.TrafficLightType.None Then Continue For

                    Select Case field.DataType

                        ' Binary, image and undefined types cannot be compared against limits, so
                        ' such fields are logged and skipped.
                        Case Enumerations.DataTypeExtended.Undefined, Enumerations.DataTypeExtended.Binary,
                             Enumerations.DataTypeExtended.Image, Enumerations.DataTypeExtended.Unknown
                            TraceLog.Logger.Warning("Undefinierter Datentyp. Die Ampel wird nicht unterstützt.")
                            Continue For

                    End Select

                    ' The whole field collection is passed along because ByValueSql fields look up
                    ' a companion value field by name.
                    ApplyFormatCondition(ViewModel.Metadata.Fields, field)

                Next

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        ''' <summary>
        ''' Initialise the Format Condition and add to View Collection
        ''' </summary>
        Private Sub ApplyFormatCondition(fields As ListPartFields, field As FieldElement)

            Try

                ' fc is the slot index handed to BuildFormat: 0 gives the green format, 1 yellow
                ' and 2 red.
                Dim fc = 0

                Dim conditionExpressions = BuildConditionExpressions(fields, field)

                ' Nothing means the valuation is unsupported or building the expressions failed,
                ' so the field gets no conditions.
                If conditionExpressions Is Nothing Then Return

                For Each conditionExpression As String In conditionExpressions

                    ' An empty expression, for example when a limit is missing, adds no condition
                    ' but still uses up its colour slot.
                    If String.IsNullOrEmpty(conditionExpression) = False Then

                        With ListTableView.FormatConditions

                            ' Fixed = True is what RemoveFormatConditions and
                            ' RemoveFormatCondition test for, so only conditions added here are
                            ' cleared on the next initialisation.
                            Dim condition = New FormatCondition With {
                                    .FieldName = field.Name,
                                    .ApplyToRow = (field.TrafficLight = Enumerations.TrafficLightType.Row),
                                    .Format = BuildFormat(field, fc),
                                    .Expression = conditionExpression,
                                    .Fixed = True
                                }

                            .Add(condition)

                        End With

                    End If

                    ' The counter moves on even for skipped expressions, so the third expression
                    ' always gets the red format, whatever happened to the first two.
                    fc += 1

                    ' Only the first three expressions are used, because BuildFormat defines
                    ' colours only for slots 0 to 2.
                    If fc > 2 Then Exit For

                Next

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        ''' <summary>
        ''' Builds a three-element TrafficLights3 icon set from the field's green and yellow limits.
        ''' Unlike ApplyFormatCondition, it does not set Fixed, which both removal methods test
        ''' before removing a condition.
        ''' </summary>
        Private Sub ApplyIconSetFormatConditionSet(field As FieldElement)

            Dim iconCondition As IconSetFormatCondition

            Try

                ' Pack URIs point at PNG resources inside this assembly; ImageCache.GetImage
                ' resolves them below.
                Dim upperTrafficLightImage = String.Format("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/{0}.png", "robot_green")
                Dim middleTrafficLightImage = String.Format("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/{0}.png", "robot_yellow")
                Dim lowerTrafficLightImage = String.Format("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/{0}.png", "robot_red")

                iconCondition = New IconSetFormatCondition() With {
                        .FieldName = field.Name
                        }

                Dim iconFormat As New IconSetFormat() With {
                        .IconSetType = DevExpress.Export.Xl.XlCondFmtIconSetType.TrafficLights3
                    }

                ' Element thresholds are read as plain numbers, not percentages or percentiles.
                iconFormat.ElementThresholdType = ConditionalFormattingValueType.Number

                Dim elementCollection As New IconSetElementCollection()

                ' A threshold of -1e18 with GreaterOrEqual acts as a floor that practically any
                ' numeric value meets. For valuations other than Maximal, ShouldBeGreaterThanZero
                ' and Minimal, this element gets no icon.
                Dim element As New IconSetElement() With {
                   .Threshold = -1.0E+18,
                   .ThresholdComparisonType = ThresholdComparisonType.GreaterOrEqual
                    }

                Select Case field.TrafficLightValuation

                    Case Enumerations.TrafficLightValuation.Maximal, Enumerations.TrafficLightValuation.ShouldBeGreaterThanZero
                        element.Icon = ImageCache.GetImage(upperTrafficLightImage)
                    Case Enumerations.TrafficLightValuation.Minimal
                        element.Icon = ImageCache.GetImage(lowerTrafficLightImage)

                End Select

                elementCollection.Add(element)

                ' The middle element always shows the yellow icon. Its threshold is the green
                ' limit for Maximal-type valuations and the yellow limit for Minimal, and the
                ' matching Inclusive flag turns Greater into GreaterOrEqual.
                element = New IconSetElement() With {
                        .Icon = ImageCache.GetImage(middleTrafficLightImage),
                        .ThresholdComparisonType = ThresholdComparisonType.Greater
                    }

                Select Case field.TrafficLightValuation

                    Case Enumerations.TrafficLightValuation.Maximal, Enumerations.TrafficLightValuation.ShouldBeGreaterThanZero
                        If field.IsTrafficLightLimitGreenInclusive Then element.ThresholdComparisonType = ThresholdComparisonType.GreaterOrEqual
                        element.Threshold = field.TrafficLightLimitGreen
                    Case Enumerations.TrafficLightValuation.Minimal
                        If field.IsTrafficLightLimitYellowInclusive Then element.ThresholdComparisonType = ThresholdComparisonType.GreaterOrEqual
                        element.Threshold = field.TrafficLightLimitYellow

                End Select

                elementCollection.Add(element)

                ' The last element uses the other limit: the yellow limit with the red icon for
                ' Maximal-type valuations, or the green limit with the green icon for Minimal.
                element = New IconSetElement() With {
                    .ThresholdComparisonType = ThresholdComparisonType.Greater
                    }

                Select Case field.TrafficLightValuation

                    Case Enumerations.TrafficLightValuation.Maximal, Enumerations.TrafficLightValuation.ShouldBeGreaterThanZero

                        If field.IsTrafficLightLimitYellowInclusive Then element.ThresholdComparisonType = ThresholdComparisonType.GreaterOrEqual

                        element.Threshold = field.TrafficLightLimitYellow
                        element.Icon = ImageCache.GetImage(lowerTrafficLightImage)
                    Case Enumerations.TrafficLightValuation.Minimal

                        If field.IsTrafficLightLimitGreenInclusive Then element.ThresholdComparisonType = ThresholdComparisonType.GreaterOrEqual

                        element.Threshold = field.TrafficLightLimitGreen
                        element.Icon = ImageCache.GetImage(upperTrafficLightImage)

                End Select

                elementCollection.Add(element)

                iconFormat.Elements = elementCollection

                iconCondition.Format = iconFormat

                ' Added through AddFormatCondition, not the FormatConditions collection that
                ' ApplyFormatCondition fills directly.
                ListTableView.AddFormatCondition(iconCondition)

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        Private Sub ApplyGreenYellowRedColorScaleFormatConditionSet(field As FieldElement)

            Try

                ' Uses the library's predefined green-yellow-red colour scale, with the two limits
                ' as Value1 and Value2. CDbl throws if a limit cannot be converted to Double; the
                ' catch then logs it and no condition is added. Fixed is not set here either.
                Dim condition = New FormatCondition() With {
                        .FieldName = field.Name,
                        .PredefinedFormatName = "GreenYellowRedColorScale",
                        .ValueRule = ConditionRule.GreaterOrEqual,
                        .Value1 = CDbl(field.TrafficLightLimitGreen),
                        .Value2 = CDbl(field.TrafficLightLimitYellow)
                    }

                ListTableView.AddFormatCondition(condition)

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        Private Sub RemoveFormatConditions()

            Try

                ' Runs backwards so that RemoveAt does not shift the indexes still to be visited.
                For i = ListTableView.FormatConditions.Count - 1 To 0 Step -1

                    Dim condition = ListTableView.FormatConditions(i)

                    ' Conditions that are not Fixed are kept, so only those added by
                    ' ApplyFormatCondition are removed.
                    If condition.Fixed Then
                        ListTableView.FormatConditions.RemoveAt(i)
                    End If

                Next

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        Private Sub RemoveFormatCondition(field As FieldElement)

            Try

                For i = ListTableView.FormatConditions.Count - 1 To 0 Step -1

                    Dim condition = ListTableView.FormatConditions(i)

                    ' Field names are compared case-insensitively with the invariant culture, so
                    ' "Amount" and "AMOUNT" both match.
                    If condition.Fixed AndAlso
                        String.Equals(condition.FieldName, field.Name, StringComparison.InvariantCultureIgnoreCase) Then

                        ListTableView.FormatConditions.RemoveAt(i)

                    End If

                Next

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

        ''' <summary>
        ''' Create an Expression for FormatCondition
        ''' </summary>
        Private Function BuildConditionExpressions(fields As ListPartFields, field As FieldElement) As IEnumerable(Of String)

            Try

                Dim isReversed As Boolean

                ' Only Maximal, Minimal and ByValueSql produce expressions; every other valuation,
                ' ShouldBeGreaterThanZero included, returns Nothing, and the field gets no
                ' condition.
                Select Case field.TrafficLightValuation

                    Case Enumerations.TrafficLightValuation.Maximal
                        isReversed = False
                    Case Enumerations.TrafficLightValuation.Minimal
                        isReversed = True
                    Case Enumerations.TrafficLightValuation.ByValueSql

                        ' ByValueSql compares a companion column named after the field with a
                        ' _TrafficLightValueField suffix, not the field itself.
                        Dim fn = field.Name & "_TrafficLightValueField"
                        If fields IsNot Nothing Then

                            Dim trafficLightField = fields.TryGetItem(fn)

                            ' The companion field is checked only when a field collection is
                            ' given. If it is missing, the exception is caught below, logged, and
                            ' Nothing is returned.
                            If trafficLightField Is Nothing Then Throw New ApplicationException(String.Format("Falsch definierte SQL-Ampel-Einstellung für Feld {0}", field.Name))
                        End If

                        Dim result = New List(Of String)

                        ' In slot order, a companion value of -1 gets the green format, 0 yellow
                        ' and 1 red.
                        result.Add(String.Format("[{0}] = -1", fn))
                        result.Add(String.Format("[{0}] = 0", fn))
                        result.Add(String.Format("[{0}] = 1", fn))

                        Return result
                    Case Else

                        Return Nothing
                End Select

                Dim condOperatorGreen As String = ""
                Dim condOperatorYellow As String = ""
                Dim condOperatorRed As String = ""

                Dim conditionValueGreen As String = ""
                Dim conditionValueYellow As String = ""
                Dim conditionValueRed As String = ""

                ' Maximal treats high values as good, so green uses > and the lower bands use <.
                ' Minimal reverses every operator.
                condOperatorGreen = If(isReversed, "<", ">")
                condOperatorRed = If(isReversed, ">", "<")
                condOperatorYellow = If(isReversed, ">", "<")

                ' Exactly one side of the green limit gets "=", so a value equal to the limit
                ' falls into only one band.
                If field.IsTrafficLightLimitGreenInclusive Then
                    condOperatorGreen += "="
                Else
                    condOperatorRed += "="
                End If

                ' A green limit that is null or renders as an empty string leaves the green
                ' expression empty, and ApplyFormatCondition skips its slot.
                If field.TrafficLightLimitGreen IsNot Nothing AndAlso Not String.IsNullOrEmpty(field.TrafficLightLimitGreen.ToString) Then

                    conditionValueGreen = String.Format("[{0}] {1} {2}", field.Name, condOperatorGreen, ExpressionValueToString(field.TrafficLightLimitGreen, field.DataType))
                    ' The second expression starts as the part below the green limit and then
                    ' gains the above-yellow part, so it becomes the middle band and receives the
                    ' yellow format in slot 1.
                    conditionValueRed = String.Format("[{0}] {1} {2}", field.Name, condOperatorRed, ExpressionValueToString(field.TrafficLightLimitGreen, field.DataType))

                End If

                ' The operator is reset and reused as the lower bound of the middle band. Example
                ' for Maximal, green 80 inclusive, yellow 50 exclusive: "[f] >= 80", "[f] < 80 AND
                ' [f] > 50", "[f] <= 50".
                condOperatorRed = If(isReversed, "<", ">")

                If field.IsTrafficLightLimitYellowInclusive Then
                    condOperatorRed += "="
                Else
                    condOperatorYellow += "="
                End If

                ' The third expression is the band beyond the yellow limit and receives the red
                ' format in slot 2.
                If field.TrafficLightLimitYellow IsNot Nothing AndAlso Not String.IsNullOrEmpty(field.TrafficLightLimitYellow.ToString) Then

                    conditionValueRed += " AND " & String.Format("[{0}] {1} {2}", field.Name, condOperatorRed, ExpressionValueToString(field.TrafficLightLimitYellow, field.DataType))
                    conditionValueYellow = String.Format("[{0}] {1} {2}", field.Name, condOperatorYellow, ExpressionValueToString(field.TrafficLightLimitYellow, field.DataType))

                End If

                ' The order green, middle, beyond-yellow must stay as it is, because
                ' ApplyFormatCondition pairs list positions with BuildFormat slots 0, 1 and 2.
                Dim conditionExpressions = New List(Of String)
                conditionExpressions.Add(conditionValueGreen)
                conditionExpressions.Add(conditionValueRed)
                conditionExpressions.Add(conditionValueYellow)
                Return conditionExpressions

            Catch e As Exception

                TraceLog.Logger.LogError(e)
                ' Returning Nothing makes ApplyFormatCondition add nothing for this field.
                Return Nothing

            End Try

        End Function

        Private Function ExpressionValueToString(value As Object, dataType As Enumerations.DataTypeExtended) As String

            ' The value is first turned into text by Conversion.ToString for its data type, then
            ' wrapped as a literal for the condition expression.
            Dim result As String = Conversion.ToString(value, False, dataType)

            Select Case dataType

                Case Enumerations.DataTypeExtended.Memo, Enumerations.DataTypeExtended.Text,
                     Enumerations.DataTypeExtended.Unknown
                    ' Text literals go in single quotes with any embedded quote doubled, so
                    ' O'Brien becomes 'O''Brien'.
                    result = "'" & result.Replace("'", "''") & "'"
                Case Enumerations.DataTypeExtended.Date, Enumerations.DataTypeExtended.DateTime
                    ' Dates are enclosed in # after any # or ' characters are removed from the
                    ' text, so the delimiters cannot be broken.
                    result = "#" & result.Replace("#", "").Replace("'", "") & "#"
                ' Byte values and all unlisted types are returned unquoted, as numbers are.
                Case Enumerations.DataTypeExtended.Byte
                    'schlucken
                    Return result
            End Select

            Return result

        End Function

        ''' <summary>
        '''  Logic for set traffic light color
        ''' </summary>
        Private Shared Function BuildFormat(field As FieldElement, fc As Integer) As DevExpress.Xpf.Core.ConditionalFormatting.Format

            Try

                Dim result = New DevExpress.Xpf.Core.ConditionalFormatting.Format()

                Dim backgroundBrush As SolidColorBrush
                Dim iconName As String

                ' fc picks the colour and icon by slot: 0 light green, 1 yellow (255, 226, 50), 2
                ' red (255, 50, 50).
                Select Case fc

                    Case 0
                        backgroundBrush = Brushes.LightGreen
                        iconName = "robot_green"

                    Case 1
                        backgroundBrush = New SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 255, 226, 50))
                        iconName = "robot_yellow"

                    Case 2
                        backgroundBrush = New SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 255, 50, 50))
                        iconName = "robot_red"

                    ' A slot above 2 falls back to aqua and a warning icon; ApplyFormatCondition
                    ' never passes such a slot.
                    Case Else
                        backgroundBrush = Brushes.Aqua
                        iconName = "warning_48"

                End Select

                Select Case field.TrafficLight

                    ' Every cell type, CellOnlyText included, gets the slot icon loaded from this
                    ' assembly's Images resources.
                    Case Enumerations.TrafficLightType.Cell, Enumerations.TrafficLightType.CellOnlyImage, Enumerations.TrafficLightType.CellOnlyText

                        Dim trafficLightImage = String.Format("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/{0}.png", iconName)

                        result.Icon = ImageCache.GetImage(trafficLightImage)
                        ' For CellOnlyImage the text is drawn in a transparent brush, so only the
                        ' icon shows.
                        If field.TrafficLight = Enumerations.TrafficLightType.CellOnlyImage Then result.Foreground = Brushes.Transparent

                    ' Both row types set the background brush; whether it colours the whole row
                    ' depends on ApplyToRow, which ApplyFormatCondition sets only for Row.
                    Case Enumerations.TrafficLightType.Row, Enumerations.TrafficLightType.RowForeground
                        result.Background = backgroundBrush

                    Case Enumerations.TrafficLightType.None
                        ' nothing todo
                    Case Enumerations.TrafficLightType.NotAvailable
                        ' NotAvailable gives no format at all, while None returns an empty format
                        ' with no colour or icon.
                        Return Nothing

                End Select

                Return result

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

                ' A failure gives a condition with no Format, not a missing condition, because
                ' ApplyFormatCondition still adds it.
                Return Nothing

            End Try

        End Function

#End Region

    End Class

End Namespace
