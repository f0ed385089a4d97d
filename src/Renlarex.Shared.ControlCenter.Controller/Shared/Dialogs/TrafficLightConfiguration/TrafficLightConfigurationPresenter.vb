Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace [Shared].Dialogs.TrafficLightConfiguration

    ''' <summary>
    ''' The traffic light settings of one field edited inside another dialog (the link configurator):
    ''' the settings view model, and writing it back into the field the way the traffic light dialog
    ''' does on OK.
    ''' </summary>
    Friend Class TrafficLightConfigurationPresenter

        Private ReadOnly _field As FieldElement
        Private ReadOnly _model As TrafficLightConfiguratorViewModel

        Public Sub New(field As FieldElement)
            If field Is Nothing Then Throw New ArgumentNullException(NameOf(field))
            _field = field
            _model = New TrafficLightConfiguratorViewModel()
            _model.Initialize(_field, False)
        End Sub

        Public ReadOnly Property TrafficLightSettings As TrafficLightConfiguratorViewModel
            Get
                Return _model
            End Get
        End Property

        ''' <summary>
        ''' True when the field shows a traffic light.
        ''' </summary>
        Public ReadOnly Property HasTrafficLightSettings As Boolean
            Get
                Return _field.TrafficLight <> -1
            End Get
        End Property

        ''' <summary>
        ''' Writes changed settings into the field. result tells whether something was written;
        ''' invalidConfig, whether a limit or parameter could not be converted (then nothing is written).
        ''' </summary>
        Public Sub UpdateTrafficLightSettings(ByRef result As Boolean, ByRef invalidConfig As Boolean)
            result = False
            invalidConfig = False
            If Not _model.HasChanges Then
                Return
            End If

            Dim limitGreen, limitYellow As Object
            Dim parameter1, parameter2 As String
            Try
                limitGreen = Conversion.Convert(_model.LimitGreen, _field.DataType, True)
                limitYellow = Conversion.Convert(_model.LimitYellow, _field.DataType, True)
                parameter1 = Conversion.ToString(Conversion.Convert(_model.ParameterValue, _field.TrafficLightParameter1DataType, True), False)
                parameter2 = Conversion.ToString(Conversion.Convert(_model.Parameter2Value, _field.TrafficLightParameter2DataType, True), False)
            Catch ex As Exception
                TraceLog.Logger.LogWarning(ex.Message)
                invalidConfig = True
                Return
            End Try

            With _field
                .TrafficLight = _model.TrafficLightOption
                .TrafficLightLimitGreen = limitGreen
                .IsTrafficLightLimitGreenInclusive = _model.LimitGreenInclusive
                .TrafficLightLimitYellow = limitYellow
                .IsTrafficLightLimitYellowInclusive = _model.LimitYellowInclusive
                .TrafficLightParameter1Value = parameter1
                .TrafficLightParameter2Value = parameter2
                If Not _field.TrafficLightValuation = TrafficLightValuation.NotValuated Then
                    .TrafficLightValuation = If(_model.InvertTrafficLightTendency, TrafficLightValuation.Negative, TrafficLightValuation.Positive)
                End If
            End With
            result = True
        End Sub

    End Class

End Namespace
