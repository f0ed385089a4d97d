' Backs the dialog that configures a field's traffic light: its type, whether the tendency is
' inverted, the green and yellow limits with their inclusive flags, and up to two formula
' parameters. Initialize copies one FieldElement into the bindable properties once. The setters
' then raise change notifications and adjust related flags: choosing a traffic light type or
' toggling ShowTrafficLights updates CanUserChangeSettings, and the visibility switch flips two
' panels against each other. Limit and parameter getters format valid values for display, and
' Validate reports a resource message for those four properties when their current value does not
' pass the data-type check.
Imports Renlarex.Core.Logging
Imports Renlarex.[Shared].Core
Imports Renlarex.[Shared].Presentation.Infrastructure
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations
Imports Renlarex.[Shared].RealTimeData.Common.Preferences.TrafficLightAndAlert
Imports Renlarex.[Shared].RealTimeData.Common.Utilities
Imports Conversion = Renlarex.[Shared].RealTimeData.Common.Utilities.Conversion
Namespace [Shared].Dialogs.TrafficLightConfiguration
    Class TrafficLightConfiguratorViewModel
        Inherits ViewModelBase
        ''' <summary>
        ''' Loads the settings of one field into the view model; a Nothing field returns without
        ''' changing anything.
        ''' </summary>
        Public Sub Initialize(field As FieldElement, allowCellBackground As Boolean)
            If field Is Nothing Then
                Return
            End If
            ' IsInitialized is set at the end of this block, so only the first call with a
            ' non-null field takes effect and later calls with another field are ignored.
            If Not IsInitialized Then
                DataType = field.DataType
                DecimalPlaces = field.DecimalPlaces
                ' The TrafficLightOption setter also sets CanUserChangeSettings, False for
                ' NoTrafficLight and True otherwise, and the ChartPartField branch below can then
                ' override it to True.
                TrafficLightOption = field.TrafficLight
                ' Only the Inverted valuation sets this flag; Formula and any other valuation
                ' leave it False.
                InvertTrafficLightTendency = field.TrafficLightValuation = TrafficLightValuation.Inverted
                IsAsCellBackgroundVisible = allowCellBackground
                ' DataType and DecimalPlaces are assigned above, so the change notification raised
                ' here already reads LimitGreen through the getter with the field's own type and
                ' precision.
                LimitGreen = Conversion.Convert(field.TrafficLightLimitGreen, field.DataType, False)
                LimitGreenInclusive = field.IsTrafficLightLimitGreenInclusive
                LimitYellow = Conversion.Convert(field.TrafficLightLimitYellow, field.DataType, False)
                LimitYellowInclusive = field.IsTrafficLightLimitYellowInclusive
                ' The check compares the runtime class name as a string, so a subclass with a
                ' different name does not match.
                If field.[GetType]().Name.Equals("ChartPartField") Then
                    CanUserChangeSettings = True
                    IsShowTrafficLightSettingsVisible = False
                End If
                ' The show-traffic-lights toggle always starts hidden; only
                ' ShowTrafficLightsVisibilitySwitch makes it visible again.
                IsShowTrafficLightsVisible = False
                ' These two flags are always opposite: a Formula valuation shows the parameter
                ' inputs, and any other valuation shows the limit inputs.
                IsLimitsVisible = field.TrafficLightValuation <> TrafficLightValuation.Formula
                IsParametersVisible = field.TrafficLightValuation = TrafficLightValuation.Formula
                ParameterDataType = field.TrafficLightParameter1DataType
                ParameterDecimalPlaces = field.TrafficLightParameter1DecimalPlaces
                ParameterTitle = field.TrafficLightParameter1
                ' Assigning ParameterValue and Parameter2Value sets IsDirty, so IsDirty is already
                ' True when the first initialization finishes.
                ParameterValue = Conversion.Convert(field.TrafficLightParameter1Value, field.TrafficLightParameter1DataType, False)
                ' A parameter row is shown only when its title is non-empty, so a field with one
                ' named parameter shows just the first row.
                IsParameterVisible = Not String.IsNullOrEmpty(field.TrafficLightParameter1)
                Parameter2DataType = field.TrafficLightParameter2DataType
                Parameter2DecimalPlaces = field.TrafficLightParameter2DecimalPlaces
                Parameter2Title = field.TrafficLightParameter2
                Parameter2Value = Conversion.Convert(field.TrafficLightParameter2Value, field.TrafficLightParameter2DataType, False)
                IsParameter2Visible = Not String.IsNullOrEmpty(field.TrafficLightParameter2)
                IsInitialized = True
            End If
        End Sub

        Public Property CanUserChangeSettings As Boolean
            Get
                Return _canUserChangeSettings
            End Get
            Set(value As Boolean)
                _canUserChangeSettings = value
                OnPropertyChanged("CanUserChangeSettings")
            End Set
        End Property
        Private _canUserChangeSettings As Boolean = True

        ''' <summary>
        ''' Turning traffic lights on or off also enables or disables the settings by setting
        ''' CanUserChangeSettings to the same value.
        ''' </summary>
        Public Property ShowTrafficLights As Boolean
            Get
                Return _showTrafficLights
            End Get
            Set(value As Boolean)
                _showTrafficLights = value
                CanUserChangeSettings = value
                OnPropertyChanged("ShowTrafficLights")
            End Set
        End Property
        Private _showTrafficLights As Boolean

        ''' <summary>
        ''' Toggles two panels against each other: True shows the show-traffic-lights toggle and
        ''' hides the settings panel, and False does the reverse.
        ''' </summary>
        Public Property ShowTrafficLightsVisibilitySwitch As Boolean
            Get
                Return _showTrafficLightsVisibilitySwitch
            End Get
            Set(value As Boolean)
                _showTrafficLightsVisibilitySwitch = value
                IsShowTrafficLightsVisible = _showTrafficLightsVisibilitySwitch
                IsShowTrafficLightSettingsVisible = Not _showTrafficLightsVisibilitySwitch
                OnPropertyChanged("ShowTrafficLightsVisibilitySwitch")
            End Set
        End Property
        Private _showTrafficLightsVisibilitySwitch As Boolean = False

        Public Property IsShowTrafficLightsVisible As Boolean
            Get
                Return _isShowTrafficLightsVisible
            End Get
            Set(value As Boolean)
                _isShowTrafficLightsVisible = value
                OnPropertyChanged("IsShowTrafficLightsVisible")
            End Set
        End Property
        Private _isShowTrafficLightsVisible As Boolean

        Public Property IsShowTrafficLightSettingsVisible As Boolean
            Get
                Return _isShowTrafficLightSettigsVisible
            End Get
            Set(value As Boolean)
                _isShowTrafficLightSettigsVisible = value
                OnPropertyChanged("IsShowTrafficLightSettingsVisible")
            End Set
        End Property
        Private _isShowTrafficLightSettigsVisible As Boolean = True

        ''' <summary>
        ''' The getter maps OverallNotSafe to OverallStrict and stores the result, so after the
        ''' first read the backing field no longer holds OverallNotSafe.
        ''' </summary>
        Public Property TrafficLightOption As TrafficLightType
            Get
                If _trafficLightOption = TrafficLightType.OverallNotSafe Then
                    _trafficLightOption = TrafficLightType.OverallStrict
                End If
                Return _trafficLightOption
            End Get
            Set(value As TrafficLightType)
                _trafficLightOption = value
                ' Only NoTrafficLight disables the settings; every other type enables them.
                CanUserChangeSettings = Not (value = TrafficLightType.NoTrafficLight)
                OnPropertyChanged("TrafficLightOption")
            End Set
        End Property
        ''' <summary>
        ''' The initializer bypasses the setter, so CanUserChangeSettings keeps its default of True
        ''' until a value is assigned.
        ''' </summary>
        Private _trafficLightOption As TrafficLightType = TrafficLightType.NoTrafficLight

        Public Property DataType As DataTypeExtended
            Get
                Return _dataType
            End Get
            Set(value As DataTypeExtended)
                _dataType = value
                OnPropertyChanged("DataType")
            End Set
        End Property
        Private _dataType As DataTypeExtended = DataTypeExtended.Unknown

        Public Property DecimalPlaces As Int16
            Get
                Return _decimalPlaces
            End Get
            Set(value As Int16)
                _decimalPlaces = value
                OnPropertyChanged("DecimalPlaces")
            End Set
        End Property
        Private _decimalPlaces As Int16

        Public Property IsLimitsVisible As Boolean
            Get
                Return _isLimitsVisible
            End Get
            Set(value As Boolean)
                _isLimitsVisible = value
                OnPropertyChanged("IsLimitsVisible")
            End Set
        End Property
        Private _isLimitsVisible As Boolean

        Public Property IsParametersVisible As Boolean
            Get
                Return _isParametersVisible
            End Get
            Set(value As Boolean)
                _isParametersVisible = value
                OnPropertyChanged("IsParametersVisible")
            End Set
        End Property
        Private _isParametersVisible As Boolean

        Public Property IsAsCellBackgroundVisible As Boolean
            Get
                Return _isAsCellBackgroundVisible
            End Get
            Set(value As Boolean)
                _isAsCellBackgroundVisible = value
                OnPropertyChanged("IsAsCellBackgroundVisible")
            End Set
        End Property
        Private _isAsCellBackgroundVisible As Boolean

        Public Property InvertTrafficLightTendency As Boolean
            Get
                Return _invertTrafficLightTendency
            End Get
            Set(value As Boolean)
                _invertTrafficLightTendency = value
                OnPropertyChanged("InvertTrafficLightTendency")
            End Set
        End Property
        Private _invertTrafficLightTendency As Boolean

        ''' <summary>
        ''' Holds the green limit as entered; the getter returns formatted text only when the stored
        ''' value passes the check for DataType.
        ''' </summary>
        Public Property LimitGreen As Object
            Get
                If ValidateDataType.Validate(_limitGreen, DataType, True) Then
                    Return Formatting.Format(_limitGreen, DataType, CInt(DecimalPlaces), True)
                End If

                ' A value that fails the check comes back unchanged, so the user's invalid input
                ' stays visible in the bound control.
                Return _limitGreen
            End Get
            Set(value As Object)
                _limitGreen = value
                OnPropertyChanged("LimitGreen")
            End Set
        End Property
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, the same as the yellow limit and both
        ''' parameter values.
        ''' </summary>
        Private _limitGreen As Object = [String].Empty

        Public Property LimitGreenInclusive As Boolean
            Get
                Return _limitGreenInclusive
            End Get
            Set(value As Boolean)
                _limitGreenInclusive = value
                OnPropertyChanged("LimitGreenInclusive")
            End Set
        End Property
        Private _limitGreenInclusive As Boolean = False

        ''' <summary>
        ''' Works like LimitGreen: formatted with DataType and DecimalPlaces when the value is
        ''' valid, and returned raw otherwise.
        ''' </summary>
        Public Property LimitYellow As Object
            Get
                If ValidateDataType.Validate(_limitYellow, DataType, True) Then
                    Return Formatting.Format(_limitYellow, DataType, CInt(DecimalPlaces), True)
                End If

                Return _limitYellow
            End Get
            Set(value As Object)
                _limitYellow = value
                OnPropertyChanged("LimitYellow")
            End Set
        End Property
        Private _limitYellow As Object = [String].Empty

        Public Property LimitYellowInclusive As Boolean
            Get
                Return _limitYellowInclusive
            End Get
            Set(value As Boolean)
                _limitYellowInclusive = value
                OnPropertyChanged("LimitYellowInclusive")
            End Set
        End Property
        Private _limitYellowInclusive As Boolean = False

        Public Property ParameterTitle As String
            Get
                Return _parameterTitle
            End Get
            Set(value As String)
                _parameterTitle = value
                OnPropertyChanged("ParameterTitle")
            End Set
        End Property
        Private _parameterTitle As String = [String].Empty

        Public Property ParameterDataType As DataTypeSimple
            Get
                Return _parameterDataType
            End Get
            Set(value As DataTypeSimple)
                _parameterDataType = value
                OnPropertyChanged("ParameterDataType")
            End Set
        End Property
        Private _parameterDataType As DataTypeSimple = DataTypeSimple.Undefined

        Public Property ParameterDecimalPlaces As Int32
            Get
                Return _parameterDecimalPlaces
            End Get
            Set(value As Int32)
                _parameterDecimalPlaces = value
                OnPropertyChanged("ParameterDecimalPlaces")
            End Set
        End Property
        Private _parameterDecimalPlaces As Int32

        ''' <summary>
        ''' Unlike the limit setters, this setter and the one for Parameter2Value also set IsDirty.
        ''' </summary>
        Public Property ParameterValue As Object
            Get
                ' Parameters are checked and formatted with their own DataTypeSimple and decimal
                ' places, not with the field's DataType.
                If ValidateDataType.Validate(_parameterValue, ParameterDataType, True) Then
                    Return Formatting.Format(_parameterValue, ParameterDataType, ParameterDecimalPlaces, True)
                End If

                Return _parameterValue
            End Get
            Set(value As Object)
                _parameterValue = value
                IsDirty = True
                OnPropertyChanged("ParameterValue")
            End Set
        End Property
        Private _parameterValue As Object = [String].Empty

        Public Property IsParameterVisible As Boolean
            Get
                Return _isParameterVisible
            End Get
            Set(value As Boolean)
                _isParameterVisible = value
                OnPropertyChanged("IsParameterVisible")
            End Set
        End Property
        Private _isParameterVisible As Boolean

        Public Property Parameter2Title As String
            Get
                Return _parameter2Title
            End Get
            Set(value As String)
                _parameter2Title = value
                OnPropertyChanged("Parameter2Title")
            End Set
        End Property
        Private _parameter2Title As String = [String].Empty

        Public Property Parameter2DataType As DataTypeSimple
            Get
                Return _parameter2DataType
            End Get
            Set(value As DataTypeSimple)
                _parameter2DataType = value
                OnPropertyChanged("Parameter2DataType")
            End Set
        End Property
        Private _parameter2DataType As DataTypeSimple = DataTypeSimple.Undefined

        Public Property Parameter2DecimalPlaces As Int32
            Get
                Return _parameter2DecimalPlaces
            End Get
            Set(value As Int32)
                _parameter2DecimalPlaces = value
                OnPropertyChanged("Parameter2DecimalPlaces")
            End Set
        End Property
        Private _parameter2DecimalPlaces As Int32

        Public Property Parameter2Value As Object
            Get
                If ValidateDataType.Validate(_parameter2Value, Parameter2DataType, True) Then
                    Return Formatting.Format(_parameter2Value, Parameter2DataType, Parameter2DecimalPlaces, True)
                End If

                Return _parameter2Value
            End Get
            Set(value As Object)
                _parameter2Value = value
                IsDirty = True
                OnPropertyChanged("Parameter2Value")
            End Set
        End Property
        Private _parameter2Value As Object = [String].Empty

        Public Property IsParameter2Visible As Boolean
            Get
                Return _isParameter2Visible
            End Get
            Set(value As Boolean)
                _isParameter2Visible = value
                OnPropertyChanged("IsParameter2Visible")
            End Set
        End Property
        Private _isParameter2Visible As Boolean

        ''' <summary>
        ''' Returns an error text for the four value properties that can be invalid; every other
        ''' name yields Nothing after a logged warning.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String
            Dim err As Boolean = False
            Select Case propertyName
                Case "LimitGreen"
                    ' Reads through the property getter, so a valid value is checked again in its
                    ' formatted form, and an invalid one is checked as the raw input.
                    err = Not ValidateDataType.Validate(LimitGreen, DataType, True)
                    Exit Select
                Case "LimitYellow"
                    err = Not ValidateDataType.Validate(LimitYellow, DataType, True)
                    Exit Select
                Case "ParameterValue"
                    err = Not ValidateDataType.Validate(ParameterValue, ParameterDataType, True)
                    Exit Select
                Case "Parameter2Value"
                    err = Not ValidateDataType.Validate(Parameter2Value, Parameter2DataType, True)
                    Exit Select
                ' Any other property name logs a warning with that name and is treated as valid.
                Case Else
                    TraceLog.Logger.LogWarning("Unbekanntes Property '{0}'.", propertyName)
            End Select
            ' Only a failed check from one of the four cases produces the message; Nothing means
            ' the property has no error.
            If err Then
                Return My.Resources.PleaseEnterValidValue
            End If
            Return Nothing
        End Function
    End Class
End Namespace
