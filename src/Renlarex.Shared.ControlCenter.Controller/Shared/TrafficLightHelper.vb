' Maps field values to a red, yellow or green traffic-light state and supplies the brushes that
' paint those states. The one-argument overload reads only the sign of an integer text. The other
' overloads branch on the field's data type, convert the value and both limits to that type, and
' pass them to a generic comparison that applies the valuation direction and the inclusive flags.
' Unsupported or undefined types are logged and give Undefined. A parameter whose Type is
' Undefined also gives Undefined, unless the call comes from a chart.
Imports System.Globalization
Imports System.Windows.Media
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities


Namespace [Shared]

    Class TrafficLightHelper


#Region "Properties"

        ''' <summary>
        ''' Created on the first RedColor read and reused by every later read; the yellow brush
        ''' follows the same pattern.
        ''' </summary>
        Private Shared _redColor As Brush

        Public Shared ReadOnly Property RedColor As Brush
            Get
                If _redColor Is Nothing Then
                    _redColor = New SolidColorBrush(Color.FromArgb(255, 255, 50, 50))
                End If
                Return _redColor
            End Get
        End Property

        Private Shared _yellowColor As Brush

        Public Shared ReadOnly Property YellowColor As Brush
            Get
                If _yellowColor Is Nothing Then
                    _yellowColor = New SolidColorBrush(Color.FromArgb(255, 255, 226, 50))
                End If
                Return _yellowColor
            End Get
        End Property

        Public Shared ReadOnly Property GreenColor() As Brush
            Get
                ' Unlike red and yellow, green is the stock LightGreen brush rather than a cached
                ' custom one.
                Return Brushes.LightGreen
            End Get
        End Property


#End Region

#Region "Validation for Number values"

        ''' <summary>
        ''' Reads the value as integer text: any negative number gives Green, zero gives Yellow and
        ''' any positive number gives Red, so "-3" is Green and "7" is Red. Text that does not parse
        ''' as an Int32, such as "abc", "1.5" or Nothing, stays Undefined.
        ''' </summary>
        Public Shared Function DetectTrafficLight(ByVal trafficLightValue As Object) As TrafficLightColors
            Dim result As TrafficLightColors = TrafficLightColors.Undefined
            Dim trafficLightValueAsString As String = trafficLightValue
            Dim trafficLightNumber As Integer
            If Integer.TryParse(trafficLightValueAsString, trafficLightNumber) Then
                Select Case trafficLightNumber
                    Case Is < 0
                        result = TrafficLightColors.Green
                    Case 0
                        result = TrafficLightColors.Yellow
                    Case Is > 0
                        result = TrafficLightColors.Red
                End Select
            End If
            Return result
        End Function

#End Region


        Public Shared Function DetectTrafficLight(ByVal fieldDataType As DataTypeExtended, ByVal trafficLight As TrafficLightParameter, ByVal trafficLightValue As Object) As TrafficLightColors
            ' Same as the four-argument overload with isChart False, so the parameter's Type must
            ' be set for any evaluation to happen.
            Return DetectTrafficLight(fieldDataType, trafficLight, trafficLightValue, False)
        End Function

        Public Shared Function DetectTrafficLight(ByVal fieldDataType As DataTypeExtended, ByVal trafficLight As TrafficLightParameter, ByVal trafficLightValue As Object, ByVal isChart As Boolean) As TrafficLightColors

            Dim result As TrafficLightColors = TrafficLightColors.Undefined
            ' isChart lets charts evaluate even when the parameter's Type is Undefined; without it
            ' the result stays Undefined.
            If trafficLight.Type > TrafficLightType.Undefined Or isChart Then
                Select Case fieldDataType

                    Case DataTypeExtended.Undefined
                        TraceLog.Logger.Warning("Undefinierter Datentyp. Die Ampel wird nicht unterstützt.")

                    Case DataTypeExtended.Boolean
                        ' Green needs the valuation to match the box state: HigherIsBetterForTrue
                        ' with True, or FalseIsBetter with False. CInt turns each Boolean into -1
                        ' or 0, and their Or is nonzero exactly when either case holds. Every
                        ' other combination, including any other valuation, gives Red.
                        Dim checkboxState As Boolean = Convert.ToBoolean(trafficLightValue, CultureInfo.InvariantCulture)
                        Dim taskChecked = CInt(trafficLight.Valuation = TrafficLightValuation.HigherIsBetterForTrue And checkboxState)
                        Dim taskNotChecked = CInt(trafficLight.Valuation = TrafficLightValuation.FalseIsBetter And Not checkboxState)
                        If taskChecked Or taskNotChecked Then
                            result = TrafficLightColors.Green
                        Else
                            result = TrafficLightColors.Red
                        End If

                    Case DataTypeExtended.Integer
                        ' The value and both limits are converted to the same type, so the generic
                        ' comparison always compares like with like.
                        Dim v = Conversion.ToInt32(trafficLightValue)
                        Dim limitYellow = Conversion.ToInt32(trafficLight.LimitYellow)
                        Dim limitGreen = Conversion.ToInt32(trafficLight.LimitGreen)
                        result = DetectTypedTrafficLight(Of Integer)(trafficLight, v, limitYellow, limitGreen)

                    Case DataTypeExtended.Decimal
                        Dim v = Conversion.ToDecimal(trafficLightValue, False)
                        Dim limitYellow = Conversion.ToDecimal(trafficLight.LimitYellow, False)
                        Dim limitGreen = Conversion.ToDecimal(trafficLight.LimitGreen, False)
                        result = DetectTypedTrafficLight(Of Decimal)(trafficLight, v, limitYellow, limitGreen)

                    Case DataTypeExtended.DateTime, DataTypeExtended.Date
                        Dim v = Conversion.ToDateTime(trafficLightValue, False)
                        Dim limitYellow = Conversion.ToDateTime(trafficLight.LimitYellow, False)
                        Dim limitGreen = Conversion.ToDateTime(trafficLight.LimitGreen, False)
                        result = DetectTypedTrafficLight(Of DateTime)(trafficLight, v, limitYellow, limitGreen)

                    Case DataTypeExtended.String
                        ' Both sides are lowercased with the current culture, so "High" and "HIGH"
                        ' compare the same against a limit.
                        Dim v = Conversion.ToString(trafficLightValue, True).ToLower(CultureInfo.CurrentCulture)
                        Dim limitYellow = Conversion.ToString(trafficLight.LimitYellow, True).ToLower(CultureInfo.CurrentCulture)
                        Dim limitGreen = Conversion.ToString(trafficLight.LimitGreen, True).ToLower(CultureInfo.CurrentCulture)
                        result = DetectTypedTrafficLight(Of String)(trafficLight, v, limitYellow, limitGreen)

                    Case DataTypeExtended.IndexedString
                        TraceLog.Logger.Warning("Die Ampel wird für den Datentyp IndexedString(15) nicht unterstützt.")

                    Case DataTypeExtended.IndexedImage
                        TraceLog.Logger.Warning("Die Ampel wird für den Datentyp IndexedImage(16) nicht unterstützt.")

                    Case DataTypeExtended.StringList ' 900
                        TraceLog.Logger.Warning("Die Ampel wird für den Datentyp String-Liste(900) nicht unterstützt.")

                    Case Else
                        TraceLog.Logger.Error("Undefinierter Datentyp. Die Ampel wird nicht unterstützt.")
                End Select
            End If
            Return result
        End Function

        ''' <summary>
        ''' Any valuation other than LowerIsBetter is treated as higher-is-better, with the
        ''' comparisons mirrored. The inclusive flags decide whether a value exactly on a limit
        ''' earns that colour. Example for LowerIsBetter with green 10 inclusive and yellow 20
        ''' exclusive: 10 is Green, 15 is Yellow, 20 is Red.
        ''' </summary>
        Private Shared Function DetectTypedTrafficLight(Of T)(trafficLight As TrafficLightParameter, value As T, limitYellow As T, limitGreen As T) As TrafficLightColors
            Dim result As TrafficLightColors = TrafficLightColors.Undefined
            If trafficLight.Valuation = TrafficLightValuation.LowerIsBetter Then
                If (trafficLight.IsLimitGreenInclusive AndAlso
                    ObjectOperators.LessThenOrEquals(value, limitGreen)) OrElse
                   (Not trafficLight.IsLimitGreenInclusive AndAlso
                    ObjectOperators.LessThen(value, limitGreen)) Then
                    result = TrafficLightColors.Green
                ElseIf (trafficLight.IsLimitGreenInclusive AndAlso
                        ObjectOperators.GreaterThen(value, limitGreen)) OrElse
                       (Not trafficLight.IsLimitGreenInclusive AndAlso
                        ObjectOperators.GreaterThenOrEquals(value, limitGreen)) Then
                    ' Only values past the green limit get here, so a yellow band exists only when
                    ' limitYellow lies beyond limitGreen; otherwise everything past green is Red.
                    If (trafficLight.IsLimitYellowInclusive AndAlso
                        ObjectOperators.LessThenOrEquals(value, limitYellow)) OrElse
                       (Not trafficLight.IsLimitYellowInclusive AndAlso
                        ObjectOperators.LessThen(value, limitYellow)) Then
                        result = TrafficLightColors.Yellow
                    Else
                        result = TrafficLightColors.Red
                    End If
                Else
                    ' Reached only when neither comparison against the green limit holds.
                    result = TrafficLightColors.Red
                End If
            Else
                ' Example for higher-is-better with green 90 exclusive and yellow 70 inclusive: 91
                ' is Green, 90 and 70 are Yellow, 69 is Red.
                If (trafficLight.IsLimitGreenInclusive AndAlso
                    ObjectOperators.GreaterThenOrEquals(value, limitGreen)) OrElse
                   (Not trafficLight.IsLimitGreenInclusive AndAlso
                    ObjectOperators.GreaterThen(value, limitGreen)) Then
                    result = TrafficLightColors.Green
                ElseIf (trafficLight.IsLimitGreenInclusive AndAlso
                        ObjectOperators.LessThen(value, limitGreen)) OrElse
                       (Not trafficLight.IsLimitGreenInclusive AndAlso
                        ObjectOperators.LessThenOrEquals(value, limitGreen)) Then
                    If (trafficLight.IsLimitYellowInclusive AndAlso
                        ObjectOperators.GreaterThenOrEquals(value, limitYellow)) OrElse
                       (Not trafficLight.IsLimitYellowInclusive AndAlso
                        ObjectOperators.GreaterThen(value, limitYellow)) Then
                        result = TrafficLightColors.Yellow
                    Else
                        result = TrafficLightColors.Red
                    End If
                Else
                    result = TrafficLightColors.Red
                End If
            End If
            Return result
        End Function

    End Class

End Namespace
