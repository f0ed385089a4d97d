' Turns a raw cell value of a list part field into the display item the list grid shows.
' CreateItem turns image, enumeration and multilingual values into strings, then picks a path by
' field: image lookup, traffic light, the row check column, or plain text. The text, traffic-light
' and checkbox paths all get their text from GetValue, which resolves Boolean and indexed values
' to localized or referenced text and formats everything else. Traffic-light brushes come from
' GetBrushFromTrafficLightColor. The class holds no state, and its private constructor keeps it
' from being instantiated.
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List

    ''' <summary>
    ''' Factory class for creating the ui items for the list part.
    ''' </summary>
    Public NotInheritable Class ListPartItemFactory

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Creates an list part item.
        ''' </summary>
        <SuppressMessage("Microsoft.Performance", "CA1811")>
        Public Shared Function CreateItem(ByVal value As Object, ByVal trafficLightValue As Object, ByVal numberOfDecimalPlaces As Integer, ByVal field As Common.ListPartField, ByVal host As IHost) As IListPartItem

            ' The branches below are checked in order, so an image field never gets traffic-light
            ' or checkbox handling, and a field with a traffic light set is not treated as the
            ' check column even if it is named _isRowChecked.
            Dim item As IListPartItem = Nothing

            ' convert the value to string in order to prevent a conversion error with the autofilter
            If field.DataType = Common.Enumerations.DataTypeExtended.Image Or field.DataType = Common.Enumerations.DataTypeExtended.Enumeration Or field.DataType = Common.Enumerations.DataTypeExtended.Multilingual Then

                ' Nothing becomes an empty string rather than staying Nothing, so the CStr and
                ' index lookups that follow work on text; values of other data types keep their
                ' original object.
                If value Is Nothing Then
                    value = String.Empty
                Else
                    value = value.ToString()
                End If

            End If

            ' Image is matched on the remainder after division by 100, so a data type equal to
            ' Image plus any multiple of 100 also takes the image path, while the string
            ' conversion above applies only to Image itself.
            If field.DataType Mod 100 = Common.Enumerations.DataTypeExtended.Image Then
                item = GetImageItem(value, field, host)
            ElseIf field.TrafficLight > 0 Then
                ' Any positive TrafficLight value leads here; the type range check inside decides
                ' which kind of item results.
                item = GetTrafficLightItem(value, trafficLightValue, numberOfDecimalPlaces, field)
            ElseIf field.Name = "_isRowChecked" Then
                item = GetCheckboxItem(value, field)
            Else
                item = GetTextItem(value, field, numberOfDecimalPlaces)
            End If

            Return item

        End Function

        ''' <summary>
        ''' Keeps both the raw value and its formatted text; the decimal places only matter for
        ''' fields formatted in the last branch of GetValue.
        ''' </summary>
        Private Shared Function GetTextItem(ByVal value As Object, ByVal field As Common.ListPartField, ByVal numberOfDecimalPlaces As Integer) As IListPartItem

            Dim valueAsString As String = ListPartItemFactory.GetValue(value, field, numberOfDecimalPlaces)

            Return New ListPartTextItem(value, valueAsString, field.Alignment)

        End Function

        ''' <summary>
        ''' The image is found by an exact, untrimmed match of the string value against the
        ''' DataTypeIndexedInfos indexes; with no infos or no match the item still carries the
        ''' string value but has no image.
        ''' </summary>
        Private Shared Function GetImageItem(ByVal value As Object, ByVal field As Common.ListPartField, host As IHost) As IListPartItem
            Dim valueAsString As String = CStr(value)

            Dim imageValue As BitmapImage = Nothing
            If field.DataTypeIndexedInfos IsNot Nothing Then
                Dim info As Common.DataTypeIndexedInfo = field.DataTypeIndexedInfos.Where(Function(f) f.Index = valueAsString).FirstOrDefault()
                If info IsNot Nothing Then
                    ' The matched info's Value is turned into a resource path by the host and then
                    ' loaded through ImageCache.
                    imageValue = ImageCache.GetImage(host.GetImageResourcePath(info.Value))
                End If
            End If

            Return New ListPartImageItem(value, valueAsString, field.Alignment, imageValue)
        End Function

        Private Shared Function GetTrafficLightItem(ByVal value As Object, ByVal trafficLightValue As Object, ByVal numberOfDecimalPlaces As Integer, ByVal field As Common.ListPartField) As IListPartItem

            ' The displayed text is computed once here and reused by every item kind below.
            Dim valueAsString As String = ListPartItemFactory.GetValue(value, field, numberOfDecimalPlaces)
            If field.TrafficLight > 0 Then
                Dim trafficlightColor As TrafficLightColors

                Dim trafficLightArgs As TrafficLightParameter = New TrafficLightParameter()
                trafficLightArgs.Type = field.TrafficLight
                trafficLightArgs.Valuation = field.TrafficLightValuation
                trafficLightArgs.LimitGreen = field.TrafficLightLimitGreen
                trafficLightArgs.IsLimitGreenInclusive = field.IsTrafficLightLimitGreenInclusive
                trafficLightArgs.LimitYellow = field.TrafficLightLimitYellow
                trafficLightArgs.IsLimitYellowInclusive = field.IsTrafficLightLimitYellowInclusive
                trafficLightArgs.IsAvailable = field.IsTrafficLightAvailable

                ' With ConsiderTrafficLightField the color is read straight from the separate
                ' traffic-light value; any other valuation checks that value against the field's
                ' data type and the limits and inclusiveness flags copied into trafficLightArgs
                ' above.
                If field.TrafficLightValuation = Common.Enumerations.TrafficLightValuation.ConsiderTrafficLightField Then
                    trafficlightColor = TrafficLightHelper.DetectTrafficLight(trafficLightValue)
                Else
                    trafficlightColor = TrafficLightHelper.DetectTrafficLight(field.DataType, trafficLightArgs, trafficLightValue)
                End If

                ' The brush is computed for every type, though only the two background kinds use
                ' it.
                Dim brush As Brush = GetBrushFromTrafficLightColor(trafficlightColor)

                ' Types from IsAvailable through TrafficLightColors show a light in the detected
                ' color; the header and text background types paint the brush behind the text; any
                ' other positive type shows plain text.
                If field.TrafficLight >= Common.Enumerations.TrafficLightType.IsAvailable AndAlso field.TrafficLight <= Common.Enumerations.TrafficLightType.TrafficLightColors Then
                    Return New ListPartTrafficLightItem(value, valueAsString, field.Alignment, trafficlightColor)
                ElseIf field.TrafficLight = Common.Enumerations.TrafficLightType.BackgroundColorOfHeader Then
                    Return New ListPartTrafficLightAsBackgroundItem(value, valueAsString, field.Alignment, brush)
                ElseIf field.TrafficLight = Common.Enumerations.TrafficLightType.BackgroundColorOfText Then
                    Return New ListPartTextItem(value, valueAsString, field.Alignment, brush)
                Else
                    Return GetTextItem(value, field, numberOfDecimalPlaces)
                End If
            Else
                Return GetTextItem(value, field, numberOfDecimalPlaces)
            End If

        End Function

        Private Shared Function GetCheckboxItem(ByVal value As Object, ByVal field As Common.ListPartField) As IListPartItem
            ' Formats with zero decimal places and compares the result to the localized Yes text,
            ' so a Boolean True becomes "True" and anything else, including No, empty text or a
            ' failed format, becomes "False"; the raw value is kept alongside.
            Dim isChecked As Boolean = GetValue(value, field, 0) = My.Resources.Resources.Yes
            Return New ListPartTextItem(value, isChecked.ToString(), field.Alignment)
        End Function

        ''' <summary>
        ''' Returns display text for a value; on any exception the error is logged and the text
        ''' assigned so far, normally an empty string, is returned instead of throwing.
        ''' </summary>
        Private Shared Function GetValue(ByVal value As Object, ByVal field As Common.ListPartField, decimalPlaces As Integer) As String
            Dim ret As String
            Try
                ret = String.Empty
                Dim resolvedValue As DataTypeIndexedInfo = Nothing
                If field.DataType = Enumerations.DataTypeExtended.Boolean Then
                    ' CBool turns Nothing into False, so a null Boolean shows the No text.
                    ret = If(CBool(value), My.Resources.Resources.Yes, My.Resources.Resources.No)
                ElseIf (field.DataType = Enumerations.DataTypeExtended.Enumeration Or field.DataType = Enumerations.DataTypeExtended.Multilingual) AndAlso (field.DataTypeIndexedInfos IsNot Nothing) AndAlso (value IsNot Nothing) Then
                    ' The index is trimmed before it is compared with value.ToString(), so an
                    ' index of " 3 " matches the value 3; no match leaves the empty string.
                    resolvedValue = field.DataTypeIndexedInfos.Where(Function(f) f.Index.Trim() = value.ToString()).FirstOrDefault()

                    If resolvedValue IsNot Nothing Then
                        ' A referenced info's value takes precedence over the info's own value.
                        If resolvedValue.Reference IsNot Nothing Then
                            ret = resolvedValue.Reference.Value
                        Else
                            ret = resolvedValue.Value
                        End If
                    End If
                Else
                    ' When DecimalPlacesDefinedByField is empty, the field's fixed DecimalPlaces
                    ' apply; otherwise the count passed in by the caller is used, so a field with
                    ' DecimalPlaces 2 and a defining field set is formatted with whatever count
                    ' CreateItem received.
                    If String.IsNullOrEmpty(field.DecimalPlacesDefinedByField) Then
                        ret = Utilities.Formatting.Format(value, field.DataType, field.DecimalPlaces, True)
                    Else
                        ret = Utilities.Formatting.Format(value, field.DataType, decimalPlaces, True)
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return ret
            End Try

            Return ret

        End Function

        Private Shared Function GetBrushFromTrafficLightColor(ByVal color As TrafficLightColors) As Brush
            ' Starts transparent, so Unknown or unmatched colors give no visible background, and
            ' so does any exception.
            Dim ret As Brush = Brushes.Transparent
            Try
                Select Case color
                    Case TrafficLightColors.Red
                        ret = TrafficLightHelper.RedColor
                    Case TrafficLightColors.Yellow
                        ret = TrafficLightHelper.YellowColor
                    Case TrafficLightColors.Green
                        ret = TrafficLightHelper.GreenColor
                    Case Else
                        'BackgroundBrush bleibt transparent
                End Select
                ' Freezing makes the brush read-only, so WPF can share it without change tracking
                ' and use it from other threads.
                If ret.CanFreeze Then ret.Freeze()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return ret
        End Function

    End Class

End Namespace
